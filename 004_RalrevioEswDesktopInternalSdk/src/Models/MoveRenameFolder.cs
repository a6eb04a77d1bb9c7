using Ralrevio.Esw.DesktopInternal.Sdk.Enums;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Model for the request to move folder.
/// </summary>
public class MoveRenameFolder
{
    /// <summary>
    /// The mode is set through this constructor, and it is stored as an integer so it serializes as
    /// a number. Unlike the other request models, the property also has a setter, so it can be
    /// overwritten later with any integer, including one outside the enum.
    /// </summary>
    public MoveRenameFolder(UpdateMetaDataMode updateMetaDataMode)
    {
        UpdateMetaDataMode = (int)updateMetaDataMode;
    }

    /// <summary>
    /// Gets or sets the folder name.
    /// </summary>
    /// <value>
    /// The folder name.
    /// </value>
    public string Name { get; set; }

    /// <summary>
    /// Gets or sets the folder path.
    /// </summary>
    /// <value>
    /// The folder path.
    /// </value>
    public string Path { get; set; }

    /// <summary>
    /// Gets or sets a value indicating whether to create if not exist.
    /// </summary>
    /// <value>
    ///   <c>true</c> if to create if not exist; otherwise, <c>false</c>.
    /// </value>
    public bool CreateIfNotExist { get; set; }

    /// <summary>
    /// Gets or sets the moved folder UpdateMetadata mode.
    /// </summary>
    /// <remarks>
    /// Possible enums: Replace = 1, Update = 2.
    /// </remarks>
    /// <value>
    /// The moved folder UpdateMetadata mode.
    /// </value>
    public int UpdateMetaDataMode { get; set; }

    /// <summary>
    /// Gets or sets folder metadata.
    /// </summary>
    /// <value>
    /// The folder metadata.
    /// </value>
    public object MetaData { get; set; }
}
