namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Time to live of a document: the document expires (is deleted) this long after it is set.
/// </summary>
public class DocumentTtl
{
    public TimeSpan Ttl { get; set; }
}
