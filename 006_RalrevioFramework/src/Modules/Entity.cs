/*
 * Base entity with a nullable key and a tenant id that starts as TenantId.Empty.
 */
using System.Text.Json.Serialization;
using Ralrevio.Framework.Multitenant;

namespace Ralrevio.Framework.Modules;

public abstract class Entity<TKey> : IEntity<TKey>
{
    public TKey? Id { get; set; }

    /// <summary>
    /// Excluded from JSON, so the tenant is neither written to output nor read from request bodies.
    /// </summary>
    [JsonIgnore]
    public TenantId TenantId { get; set; } = TenantId.Empty;

    /// <summary>
    /// For an Order with Id 5, this gives "[Entity: Order] Id = 5".
    /// </summary>
    public override string ToString() => $"[Entity: {GetType().Name}] Id = {Id}";
}
