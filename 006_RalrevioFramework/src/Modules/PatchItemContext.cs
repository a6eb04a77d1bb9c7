using Ralrevio.Framework.Multitenant;
using Microsoft.AspNetCore.JsonPatch.SystemTextJson;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Provides parameters for PatchItem module action.
/// </summary>
/// <typeparam name="TEntity">The type of the entity.</typeparam>
/// <typeparam name="TKey">The type of the key.</typeparam>
public class PatchItemContext<TEntity, TKey> : IPatchItemEntityValidationContext<TEntity, TKey>
    where TEntity : class, IEntity<TKey>
{
    /// <summary>
    /// The patch context does not save and restore created state the way the update context does,
    /// so audit fields stay exposed to the patch document.
    /// </summary>
    public PatchItemContext(TKey entityId, TenantId tenantId, TEntity entity, JsonPatchDocument<TEntity> patchDocument, CancellationToken cancellationToken)
    {
        // Validation contexts and the AsEntityValidationContext view only see what is stored here,
        // so every argument is captured before any hook runs.
        EntityId = entityId;
        TenantId = tenantId;
        Entity = entity;
        PatchDocument = patchDocument;
        CancellationToken = cancellationToken;
    }

    /// <summary>
    /// Data holder for passing additional data between action hooks like OnBeforeUpdateItem, ValidateItemAsync and OnAfterUpdateItem
    /// and possible other overrideable action implementations.
    /// </summary>
    public ModuleActionContextData Data { get; } = new();

    /// <summary>
    /// Entity identifier.
    /// </summary>
    public TKey EntityId { get; init; }

    /// <summary>
    /// Tenant identifier.
    /// </summary>
    public TenantId TenantId { get; init; }

    /// <summary>
    /// Document which contains changes to apply to entity.
    /// </summary>
    public JsonPatchDocument<TEntity> PatchDocument { get; init; }

    /// <summary>
    /// Entity to which changes are applied.
    /// </summary>
    public TEntity Entity { get; init; }

    /// <summary>
    /// The cancellation token.
    /// </summary>
    public CancellationToken CancellationToken { get; init; }

    /// <summary>
    /// If <see langword="true"/> validation succeeded otherwise <see langword="false"/> when validation didn't succeeded.
    /// </summary>
    public bool ValidationSucceeded { get; internal set; } = true;

    /// <summary>
    /// Creates new instance of entity patch validation context.
    /// </summary>
    /// <returns>Entity patch validation context.</returns>
    public IPatchItemEntityValidationContext<TEntity, TKey> AsEntityValidationContext()
        => this;
}
