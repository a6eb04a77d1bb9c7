namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// The model used to create a document. Without a parent (empty id) the document goes to the root folder.
/// </summary>
public class CreateDocument
{
    public string Name { get; set; }

    public Guid ParentId { get; set; }

    public object MetaData { get; set; }

    /// <summary>
    /// The document is not indexed for searching.
    /// </summary>
    public bool Unsearchable { get; set; }
}
