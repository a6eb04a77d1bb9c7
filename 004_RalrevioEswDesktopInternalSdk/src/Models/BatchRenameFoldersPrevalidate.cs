using System;
using System.Collections.Generic;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Validation of BatchRenameFolders.
/// <seealso cref="BatchRenameFolders" />
/// </summary>
public class BatchRenameFoldersPrevalidate
{
    /// <summary>
    /// Gets or sets the folders.
    /// </summary>
    /// <value>
    /// The new folders.
    /// </value>
    public IEnumerable<RenamedItem> RenamedItems { get; set; }

    /// <summary>
    /// Class that represents model which can be used in <see cref="BatchRenameFoldersPrevalidate" />.
    /// </summary>
    public class RenamedItem
    {
        /// <summary>
        /// Gets or sets the current name.
        /// </summary>
        /// <value>
        /// The current folder name.
        /// </value>
        public string CurrentName { get; set; }

        /// <summary>
        /// Gets or sets the new name.
        /// </summary>
        /// <value>
        /// The folder name.
        /// </value>
        public string RenameTo { get; set; }
    }

    /// <summary>
    /// Gets or sets the response from API.
    /// </summary>
    /// <value>
    /// The response.
    /// </value>
    public class BatchRenameFoldersPrevalidateResponse
    {
        /// <summary>
        /// Gets or sets the new folders.
        /// </summary>
        /// <value>
        /// The renamed items.
        /// </value>
        public IEnumerable<RenamedItemResponse> RenamedItems { get; set; }
    }

    /// <summary>
    /// Class that represent response after rename the folders.
    /// </summary>
    public class RenamedItemResponse
    {
        /// <summary>
        /// Gets or sets folder unique identifier.
        /// </summary>
        /// <value>
        /// The folder unique identifier.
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
        /// Gets or sets the folder token.
        /// </summary>
        /// <value>
        /// The folder token.
        /// </value>
        public string Token { get; set; }
    }
}
