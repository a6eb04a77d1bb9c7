using Ralrevio.FileCloud.XchangeObjects.Enums;

namespace Ralrevio.FileCloud.XchangeObjects.Models.Item;

/// <summary>
/// Item of a folder content (a file or a folder).
/// </summary>
/// <typeparam name="TMetaData">Data type of item metadata.</typeparam>
public class FolderContentItemBase<TMetaData>
{
    public Guid Id { get; set; }

    public Guid? ParentId { get; set; }

    public string Name { get; set; }

    public ItemType ItemType { get; set; }

    public string ContentType { get; set; }

    public TMetaData MetaData { get; set; }

    public DateTimeOffset LastModifiedTimestamp { get; set; }
}
