namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Copy of a file read from an address (e.g. a blob SAS URI) into a folder.
/// </summary>
public class CopyDocumentFromUri : CopyDocument
{
    public Uri Uri { get; set; }
}
