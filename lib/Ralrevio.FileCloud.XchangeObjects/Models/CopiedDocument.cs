namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Result of a copy: the id of the created document.
/// </summary>
public class CopiedDocument
{
    public Guid Id { get; set; }
}
