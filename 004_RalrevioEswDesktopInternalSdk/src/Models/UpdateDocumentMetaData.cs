namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Model for the document metadata updates.
/// </summary>
public class UpdateDocumentMetaData
{
    /// <summary>
    /// Gets or sets the document metadata.
    /// </summary>
    /// <value>
    /// The document metadata.
    /// </value>
    public object MetaData { get; set; }

    /// <summary>
    /// Gets or sets a value indicating whether to replace or update existing document metadata.
    /// </summary>
    /// <value>
    /// <c>true</c> if [replace all]; otherwise, <c>false</c>.
    /// </value>
    public bool ReplaceAll { get; set; }
}
