using Ralrevio.FileCloud.XchangeObjects.Enums;

namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Header of a document in the recycle bin.
/// </summary>
public class DeletedDocumentHeader
{
    public Guid Id { get; set; }

    public string Name { get; set; }

    public ItemType ItemType { get; set; }
}
