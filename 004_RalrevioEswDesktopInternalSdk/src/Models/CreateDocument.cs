namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;


/// <summary>
/// The model used to create document.
/// </summary>
public class CreateDocument
{
    /// <summary>
    /// Gets or sets the name of the document.
    /// </summary>
    /// <value>
    /// The name.
    /// </value>
    public string Name { get; set; }

    /// <summary>
    /// Gets or sets the parent unique identifier (Folder).
    /// </summary>
    /// <value>
    /// The parent unique identifier (Folder).
    /// </value>
    public Guid ParentId { get; set; }

    /// <summary>
    /// Gets or sets the document metadata.
    /// </summary>
    /// <value>
    /// The document metadata.
    /// </value>
    public object? MetaData { get; set; }

    /// <summary>
    /// Shoult not be document indexed.
    /// </summary>
    /// <value>
    /// Shoult not be document indexed.
    /// </value>
    public bool Unsearchable { get; set; }
}
