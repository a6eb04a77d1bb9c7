namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.Item
{
    /// <summary>
    /// Model data, with thumbnail URL.
    /// </summary>
    /// <typeparam name="TMetaData">Data type of item metadata.</typeparam>
    public class FolderContentItemWithThumbnail<TMetaData> : FolderContentItemBase<TMetaData>
    {
        /// <summary>
        /// URL of thumbnail image.
        /// </summary>
        public string ThumbnailUrl { get; set; }
    }
}
