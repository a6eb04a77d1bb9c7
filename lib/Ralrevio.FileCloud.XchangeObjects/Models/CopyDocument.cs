namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Copy of a document: the target folder (the root folder when empty) and the copy's name
/// (the source's name when not set).
/// </summary>
public class CopyDocument
{
    public Guid ParentId { get; set; }

    public string Name { get; set; }
}
