namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Version of documents.
/// </summary>
public class Version
{
    public Guid Id { get; set; }

    public string Name { get; set; }

    public IEnumerable<Guid> DocumentIds { get; set; }

    public DateTimeOffset CreatedTimestamp { get; set; }
}
