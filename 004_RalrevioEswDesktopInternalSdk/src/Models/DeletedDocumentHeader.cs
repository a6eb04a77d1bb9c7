namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Model for the deleted document headers.
/// </summary>
public class DeletedDocumentHeader
{
    /// <summary>
    /// Gets or sets the unique identifier.
    /// </summary>
    /// <value>
    /// The unique identifier.
    /// </value>
    public Guid Id { get; set; }

    /// <summary>
    /// Gets or sets the document name.
    /// </summary>
    /// <value>
    /// The name.
    /// </value>
    public string? Name { get; set; }

    /// <summary>
    /// Gets or sets the type (document or folder)
    /// </summary>
    /// <value>
    /// The type.
    /// </value>
    public ItemType ItemType { get; set; }
}
