namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Copy of a document: the target folder and the copy's document name and file name.
/// </summary>
public class CopyDocument
{
    public Guid ParentId { get; set; }

    public string Name { get; set; }

    public string FileName { get; set; }
}
