namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Model representation for the document without shared access signature.
/// See <see cref="DocumentSharedAccessSignature"/>.
/// </summary>
public class Document : DocumentSharedAccessSignature
{
    /// <summary>
    /// Gets or sets the metadata.
    /// </summary>
    /// <value>
    /// The metadata as object.
    /// </value>
    public object? MetaData { get; set; }

    /// <summary>
    /// Gets or sets the name of the document.
    /// </summary>
    /// <value>
    /// The name.
    /// </value>
    public string Name { get; set; }
}
