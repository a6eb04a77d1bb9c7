using Ralrevio.Esw.DesktopInternal.Sdk.Enums;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Model for the request to update document status.
/// </summary>
public class UpdateDocumentStatus
{
    /// <summary>
    /// The status is fixed at construction and is sent as its integer value, not its name.
    /// </summary>
    public UpdateDocumentStatus(StatusType status)
    {
        Status = (int)status;
    }

    /// <summary>
    /// Gets the new document status.
    /// </summary>
    /// <value>
    /// The new document status.
    /// </value>
    public int Status { get; }
}
