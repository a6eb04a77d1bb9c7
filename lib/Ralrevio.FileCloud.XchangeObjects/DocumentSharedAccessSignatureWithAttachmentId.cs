namespace Ralrevio.FileCloud.XchangeObjects;

/// <summary>
/// Shared access signature of one of several created documents, paired with the attachment id
/// the caller gave that document, so the caller can tell which upload address belongs to which file.
/// </summary>
public class DocumentSharedAccessSignatureWithAttachmentId : DocumentSharedAccessSignature
{
    public string AttachmentId { get; set; }
}
