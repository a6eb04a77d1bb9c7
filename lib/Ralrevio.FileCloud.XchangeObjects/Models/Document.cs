namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Document with its name, metadata and blob access.
/// </summary>
public class Document : DocumentSharedAccessSignature
{
    public object MetaData { get; set; }

    public string Name { get; set; }
}
