namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Version of a document.
/// </summary>
public class Version
{
    public Guid Id { get; set; }

    public Guid DocumentId { get; set; }

    public DateTimeOffset CreatedTimestamp { get; set; }

    public DateTimeOffset LastModifiedTimestamp { get; set; }

    /// <summary>
    /// Path of the document when the version was made.
    /// </summary>
    public string Path { get; set; }
}
