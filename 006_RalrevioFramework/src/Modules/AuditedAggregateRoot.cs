namespace Ralrevio.Framework.Modules;

/// <summary>
/// Class represent base audited aggregate root, with <see cref="CreatedBy"/>,
/// <see cref="CreatedTimestamp"/>, <see cref="LastModifiedBy"/> and <see cref="LastModifiedTimestamp"/>.
/// </summary>
public abstract class AuditedAggregateRoot<TKey> : AggregateRoot<TKey>, IAuditedEntity
{
    /// <summary>
    /// The name of the user or orignator who created this entity.
    /// </summary>
    public string CreatedBy { get; set; } = string.Empty;

    /// <summary>
    /// The creation time of this entity.
    /// </summary>
    public DateTimeOffset CreatedTimestamp { get; set; }

    /// <summary>
    /// The name of the user or originitor who last modified this entity.
    /// </summary>
    public string LastModifiedBy { get; set; } = string.Empty;

    /// <summary>
    /// The last modified time of this entity.
    /// </summary>
    public DateTimeOffset LastModifiedTimestamp { get; set; }
}
