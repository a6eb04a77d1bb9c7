using Ralrevio.FileCloud.XchangeObjects.Models.Item;

namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Folder content with untyped metadata.
/// </summary>
public class FolderContent : FolderContent<object>
{
}

/// <summary>
/// Base for the folder content models.
/// </summary>
/// <typeparam name="TItem">The type of the items.</typeparam>
public class FolderContentBase<TItem>
{
    public Guid Id { get; set; }

    public string FolderName { get; set; }

    public IEnumerable<TItem> Items { get; set; }
}

/// <summary>
/// Folder content with typed metadata.
/// </summary>
public class FolderContent<TMetaData> : FolderContentBase<FolderContentItemBase<TMetaData>>
{
}

/// <summary>
/// Folder content with thumbnails.
/// </summary>
public class FolderContentWithThumbnails : FolderContentBase<FolderContentItemWithThumbnail<object>>
{
}

/// <summary>
/// Folder content with thumbnails and typed metadata.
/// </summary>
public class FolderContentWithThumbnails<TMetaData> : FolderContentBase<FolderContentItemWithThumbnail<TMetaData>>
{
}
