namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Copy.
/// </summary>
public class CopyCommand
{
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
