namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Document metadata update; ReplaceAll replaces the stored metadata, otherwise it is merged.
/// </summary>
public class UpdateDocumentMetaData
{
    public object MetaData { get; set; }

    public bool ReplaceAll { get; set; }
}
