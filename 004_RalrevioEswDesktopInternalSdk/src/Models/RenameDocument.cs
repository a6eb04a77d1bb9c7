using Ralrevio.Esw.DesktopInternal.Sdk.Enums;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Document to rename with new name.
/// </summary>
public class RenameDocument
{
    /// <summary>
    /// The mode is fixed at construction because the property has no setter. It is stored as an
    /// integer so it serializes as a number.
    /// </summary>
    public RenameDocument(UpdateMetaDataMode updateMetaDataMode)
    {
        UpdateMetaDataMode = (int)updateMetaDataMode;
    }

    /// <summary>
    /// Gets or sets the new name.
    /// </summary>
    /// <value>
    /// The name.
    /// </value>
    public string? Name { get; set; }

    /// <summary>
    /// Gets the new document UpdateMetadata mode.
    /// </summary>
    /// <value>
    /// The new document UpdateMetadata mode.
    /// </value>
    public int UpdateMetaDataMode { get; }

    /// <summary>
    /// Gets or sets document metadata.
    /// </summary>
    /// <value>
    /// The document metadata.
    /// </value>
    public object MetaData { get; set; }
}
