using Ralrevio.Esw.DesktopInternal.Sdk.Models.Item;
using System;
using System.Collections.Generic;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Model representation of the folder content.
/// </summary>
public class FolderContent : FolderContent<object>
{
}

/// <summary>
/// Base for the folder content models.
/// </summary>
/// <typeparam name="TItem">The type of the items (<see cref="FolderContentItemBase{TItem}"/>)</typeparam>
public class FolderContentBase<TItem>
{
    /// <summary>
    /// Gets or sets the unique identifier.
    /// </summary>
    /// <value>
    /// The unique identifier.
    /// </value>
    public Guid Id { get; set; }

    /// <summary>
    /// Gets or sets the name of the folder.
    /// </summary>
    /// <value>
    /// The name.
    /// </value>
    public string FolderName { get; set; }

    /// <summary>
    /// Gets or sets the items.
    /// </summary>
    /// <value>
    /// The items.
    /// </value>
    public IEnumerable<TItem> Items { get; set; }
}

/// <summary>
/// Folder content with the metadata.
/// </summary>
/// <typeparam name="TMetaData">The type of the meta data.</typeparam>
/// <seealso cref="Ralrevio.Esw.DesktopInternal.Sdk.Models.FolderContentBase{TMetaData}" />
public class FolderContent<TMetaData>
    : FolderContentBase<FolderContentItemBase<TMetaData>>
{
}

/// <summary>
/// Folder content model with the thumbnails for elements.
/// </summary>
public class FolderContentWithThumbnails
    : FolderContentBase<FolderContentItemWithThumbnail<object>>
{
}

/// <summary>
/// Folder content with thumbnails with a specific metadata model.
/// </summary>
/// <typeparam name="TMetaData">The type of the meta data.</typeparam>
public class FolderContentWithThumbnails<TMetaData>
    : FolderContentBase<FolderContentItemWithThumbnail<TMetaData>>
{
}
