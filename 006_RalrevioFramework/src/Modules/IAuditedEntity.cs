using System;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Interface that must be implemented by all entities that should be audited.
/// <para>
/// If the data should be audited we need to store info about who and when created the data
/// and who and when modified the data. This interface tells that the entity
/// has now info about the audit data.
/// </para>
/// </summary>
public interface IAuditedEntity : IEntity
{
    /// <summary>
    /// Time of creation.
    /// </summary>
    DateTimeOffset CreatedTimestamp { get; set; }

    /// <summary>
    /// Gets identifier of change actor.
    /// </summary>
    string CreatedBy { get; set; }

    /// <summary>
    /// Gets last modification time.
    /// </summary>
    DateTimeOffset LastModifiedTimestamp { get; set; }

    /// <summary>
    /// Gets last modification author ID.
    /// </summary>
    string LastModifiedBy { get; set; }
}
