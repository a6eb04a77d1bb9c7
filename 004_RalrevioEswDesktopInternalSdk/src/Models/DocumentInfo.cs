namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;


/// <summary>
/// Model representation of the document information.
/// </summary>
public class DocumentInfo
{
    /// <summary>
    /// Gets or sets the unique identifier.
    /// </summary>
    /// <value>
    /// The unique identifier.
    /// </value>
    public Guid Id { get; set; }

    /// <summary>
    /// Gets or sets the name of the document.
    /// </summary>
    /// <value>
    /// The name.
    /// </value>
    public string Name { get; set; }

    /// <summary>
    /// Gets or sets the type of the item.
    /// </summary>
    /// <value>
    /// The type of the item.
    /// </value>
    public ItemType ItemType { get; set; }

    /// <summary>
    /// Gets or sets the status.
    /// </summary>
    /// <value>
    /// The status.
    /// </value>
    public StatusType Status { get; set; }

    /// <summary>
    /// Gets or sets content type.
    /// </summary>
    public string ContentType { get; set; }

    /// <summary>
    /// Gets or sets the metadata.
    /// </summary>
    /// <value>
    /// The metadata.
    /// </value>
    public object? MetaData { get; set; }
}
