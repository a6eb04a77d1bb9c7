using Ralrevio.FileCloud.XchangeObjects.Enums;

namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Request to update the document status; the status is sent as its integer value.
/// </summary>
public class UpdateDocumentStatus
{
    public UpdateDocumentStatus(StatusType status)
    {
        Status = (int)status;
    }

    public int Status { get; }
}
