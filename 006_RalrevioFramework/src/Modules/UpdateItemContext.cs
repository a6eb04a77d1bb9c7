using Ralrevio.Framework.Multitenant;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Provides parameters and services for UpdateItem and CreateItem module actions.
/// </summary>
/// <typeparam name="TEntity">The type of the entity.</typeparam>
/// <typeparam name="TKey">The type of the key.</typeparam>
/// <typeparam name="TUpdateInputDto">Type of update item input data transfer object.</typeparam>
public class UpdateItemContext<TEntity, TUpdateInputDto, TKey> : IUpdateItemEntityValidationContext<TEntity, TUpdateInputDto, TKey>, IUpdateItemDtoValidationContext<TEntity, TUpdateInputDto, TKey>
    where TEntity : class, IEntity<TKey>
    where TUpdateInputDto : class
{
    /// <summary>
    /// The created state is saved at the end of the constructor, after Entity is assigned, so that
    /// it records the values the entity had before input mapping.
    /// </summary>
    public UpdateItemContext(TKey entityId, TenantId tenantId, TUpdateInputDto inputDto, TEntity entity, CancellationToken cancellationToken)
    {
        EntityId = entityId;
        TenantId = tenantId;
        InputDto = inputDto;
        Entity = entity;
        CancellationToken = cancellationToken;
        // The saved created-by and timestamp are put back later by RestoreCreatedState, so that
        // mapping the input DTO cannot overwrite audit fields.
        SaveCreatedState();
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
    /// Update input DTO.
    /// </summary>
    public TUpdateInputDto InputDto { get; init; }

    /// <summary>
    /// Entity to be updated.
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
    /// The created by from entity.
    /// </summary>
    internal string CreatedBy { get; set; } = string.Empty;

    /// <summary>
    /// The timestamp of the original entity creation.
    /// </summary>
    internal DateTimeOffset CreatedTimestamp { get; set; }

    /// <summary>
    /// Creates new instance of input validation context.
    /// </summary>
    /// <returns>Input validation context.</returns>
    public IUpdateItemDtoValidationContext<TEntity, TUpdateInputDto, TKey> AsDtoValidationContext()
        => this;

    /// <summary>
    /// Creates new instance of entity validation context.
    /// </summary>
    /// <returns>Entity validation context.</returns>
    public IUpdateItemEntityValidationContext<TEntity, TUpdateInputDto, TKey> AsEntityValidationContext()
        => this;

    /// <summary>
    /// Stores the created-by state from the entity before mappings are executed.
    /// </summary>
    internal void SaveCreatedState()
    {
        // Entities that are not audited leave CreatedBy empty and the timestamp at its default
        // value, and restoring them later does nothing.
        if (Entity is IAuditedEntity entity)
        {
            CreatedBy = entity.CreatedBy;
            CreatedTimestamp = entity.CreatedTimestamp;
        }
    }

    /// <summary>
    /// Restores the created-by state of the entity after mappings are executed.
    /// </summary>
    internal void RestoreCreatedState()
    {
        // This must run after the input has been mapped onto Entity; if it runs before, the mapped
        // values win.
        if (Entity is IAuditedEntity entity)
        {
            entity.CreatedBy = CreatedBy;
            entity.CreatedTimestamp = CreatedTimestamp;
        }
    }
}
