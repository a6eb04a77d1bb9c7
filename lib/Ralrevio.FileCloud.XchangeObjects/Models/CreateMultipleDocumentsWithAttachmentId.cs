namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Several documents to create at once, each tagged with the caller's attachment id that comes back
/// in <see cref="DocumentSharedAccessSignatureWithAttachmentId"/>.
/// </summary>
public class CreateMultipleDocumentsWithAttachmentId
{
    public IEnumerable<DocumentWithAttachmentId> Documents { get; set; }

    /// <summary>
    /// One document to create.
    /// </summary>
    public class DocumentWithAttachmentId : CreateDocument
    {
        public string AttachmentId { get; set; }
    }
}
