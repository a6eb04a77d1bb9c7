using Ralrevio.FileCloud.XchangeObjects.Enums;

namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Access rights held on one document.
/// </summary>
public class DocumentRights
{
    public Guid DocumentId { get; set; }

    public AccessRights Rights { get; set; }
}
