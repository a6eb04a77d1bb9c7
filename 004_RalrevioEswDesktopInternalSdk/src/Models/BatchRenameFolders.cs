using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using System;
using System.Collections.Generic;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Batch rename folders.
/// <seealso cref="IEnumerable{T}"/>
/// </summary>
public class BatchRenameFolders
{
    /// <summary>
    /// Gets or sets the folders.
    /// </summary>
    /// <value>
    /// The new folders.
    /// </value>
    public IEnumerable<RenamedItem> RenamedItems { get; set; }

    /// <summary>
    /// Class that represents model which can be used in <see cref="BatchRenameFolders" />.
    /// </summary>
    public class RenamedItem
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="RenamedItem"/> class.
        /// </summary>
        /// <param name="updateMetaDataMode">The update meta data mode.</param>
        public RenamedItem(UpdateMetaDataMode updateMetaDataMode)
        {
            // The mode is stored as its integer value, so the request body carries a number rather
            // than the enum name. The property has no setter, so the mode is fixed at construction
            // and every renamed item must be created with one. There is no parameterless
            // constructor, so a serializer that needs one cannot build this type on its own.
            UpdateMetaDataMode = (int)updateMetaDataMode;
        }

        /// <summary>
        /// Gets or sets the unique identifier.
        /// </summary>
        /// <value>
        /// The unique identifier.
        /// </value>
        public Guid Id { get; set; }

        /// <summary>
        /// Gets or sets the new name.
        /// </summary>
        /// <value>
        /// The folder name.
        /// </value>
        public string RenameTo { get; set; }

        /// <summary>
        /// Gets the new folder UpdateMetadata mode.
        /// </summary>
        /// <value>
        /// The new folder UpdateMetadata mode.
        /// </value>
        public int UpdateMetaDataMode { get; }

        /// <summary>
        /// Gets or sets folder metadata.
        /// </summary>
        /// <value>
        /// The folder metadata.
        /// </value>
        public object MetaData { get; set; }

        /// <summary>
        /// Gets or sets folder token.
        /// </summary>
        /// <value>
        /// The folder token.
        /// </value>
        public string Token { get; set; }
    }
}
