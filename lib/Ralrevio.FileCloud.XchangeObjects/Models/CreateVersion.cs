namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Version to create: the document (a file, or a folder with everything under it) to keep.
/// </summary>
public class CreateVersion
{
    public Guid DocumentId { get; set; }
}
