using Ralrevio.Framework.Multitenant;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Interface that must be implemented by all entities that managed by modules. 
/// </summary>
/// <typeparam name="TKey">Entity ID type.</typeparam>
public interface IEntity<TKey> : IEntity
{
    /// <summary>
    /// Entity ID.
    /// </summary>
    TKey Id { get; set; }

    /// <summary>
    /// Current tenant.
    /// </summary>
    TenantId TenantId { get; set; }
}

/// <summary>
/// Non-generic base of <see cref="IEntity{TKey}"/>.
/// </summary>
public interface IEntity
{
}
