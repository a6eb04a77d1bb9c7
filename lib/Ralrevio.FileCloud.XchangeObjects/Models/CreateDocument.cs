namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// The model used to create a document. Without a parent the document goes to the root folder.
/// </summary>
public class CreateDocument
{
    public string Name { get; set; }

    public Guid? ParentId { get; set; }

    public object MetaData { get; set; }
}
