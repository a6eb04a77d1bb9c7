namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Version to create: the ids of the documents it keeps and an optional name.
/// </summary>
public class CreateVersion
{
    public IEnumerable<Guid> DocumentIds { get; set; }

    public string Name { get; set; }
}
