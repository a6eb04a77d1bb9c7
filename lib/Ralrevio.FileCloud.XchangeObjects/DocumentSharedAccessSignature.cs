/*
 * Identifies a document and its optional parent, with blob access given by FileCloudDocument.
 */
namespace Ralrevio.FileCloud.XchangeObjects;

public class DocumentSharedAccessSignature
{
    public Guid Id { get; set; }

    public Guid? ParentId { get; set; }

    public FileCloudDocument FileCloudDocument { get; set; }
}
