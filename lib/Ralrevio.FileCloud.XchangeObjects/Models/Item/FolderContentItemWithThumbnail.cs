namespace Ralrevio.FileCloud.XchangeObjects.Models.Item;

/// <summary>
/// Folder content item with the URL of its thumbnail.
/// </summary>
/// <typeparam name="TMetaData">Data type of item metadata.</typeparam>
public class FolderContentItemWithThumbnail<TMetaData> : FolderContentItemBase<TMetaData>
{
    public string ThumbnailUrl { get; set; }
}
