using Ralrevio.Esw.DesktopInternal.Sdk.Enums;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// BatchUnlockStatus is definition of model which contains filter values.
/// </summary>
public class BatchUnlockStatus
{
    /// <summary>
    /// Gets or sets unlock type.
    /// </summary>
    public LockType UnlockType { get; set; }

    /// <summary>
    /// Gets or sets export relevant changed since.
    /// </summary>
    public DateTimeOffset? SinceExportRelevantChanged { get; set; }

    /// <summary>
    /// Gets or sets export relevant changed to.
    /// </summary>
    public DateTimeOffset? ToExportRelevantChanged { get; set; }

    /// <summary>
    /// Gets or sets the delivery date from.
    /// </summary>
    /// <value>The delivery date from.</value>
    public DateTime? DeliveryDateFrom { get; set; }

    /// <summary>
    /// Gets or sets the delivery date to.
    /// </summary>
    /// <value>The time.</value>
    public DateTime? DeliveryDateTo { get; set; }
}
