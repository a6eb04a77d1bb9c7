using Ralrevio.Framework.Multitenant;
using System.Threading;
using SystemJsonPatch = Microsoft.AspNetCore.JsonPatch.SystemTextJson;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Interface for providing data needed to validate patch item entity.
/// </summary>
/// <typeparam name="TEntity">Entity type.</typeparam>
/// <typeparam name="TKey">Entity ID type.</typeparam>
public interface IPatchItemEntityValidationContext<TEntity, TKey>
    where TEntity : class, IEntity<TKey>
{
    /// <summary>
    /// Entity ID.
    /// </summary>
    TKey EntityId { get; }

    /// <summary>
    /// Tenant identifier.
    /// </summary>
    TenantId TenantId { get; }

    /// <summary>
    /// Json patch document.
    /// </summary>
    SystemJsonPatch.JsonPatchDocument<TEntity> PatchDocument { get; }

    /// <summary>
    /// Entity.
    /// </summary>
    TEntity Entity { get; }

    /// <summary>
    /// Cancellation token.
    /// </summary>
    CancellationToken CancellationToken { get; }

    /// <summary>
    /// Additional context data.
    /// </summary>
    ModuleActionContextData Data { get; }

    /// <summary>
    /// Flag indicating whether the validationwas succeeded.
    /// <para>True, if all previous validations were successfull.</para>
    /// </summary>
    bool ValidationSucceeded { get; }
}
