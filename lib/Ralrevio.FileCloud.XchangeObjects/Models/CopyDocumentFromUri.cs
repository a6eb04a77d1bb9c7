namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Copy of a file read from an address (e.g. a blob SAS URI) into a folder; without a name the
/// last segment of the address is used.
/// </summary>
public class CopyDocumentFromUri : CopyDocument
{
    public Uri Uri { get; set; }
}
