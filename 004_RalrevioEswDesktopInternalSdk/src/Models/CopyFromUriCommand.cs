namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Copy from URI
/// </summary>
public class CopyFromUriCommand
{
    /// <summary>
    /// Gets or sets the source URI.
    /// </summary>
    /// <value>
    /// The source URI.
    /// </value>
    public string SourceUri { get; set; }

    /// <summary>
    /// Gets or sets the destination folder path.
    /// </summary>
    /// <value>
    /// The destination folder path.
    /// </value>
    public string DestinationFolderPath { get; set; }

    /// <summary>
    /// Gets or sets the meta data.
    /// </summary>
    /// <value>
    /// The meta data.
    /// </value>
    public object? MetaData { get; set; }
}
