using Ralrevio.Framework.Multitenant;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Context for adding new item. Is used as type for validation of input property and for adding new item validation.
/// </summary>
/// <typeparam name="TEntity">Entity type.</typeparam>
/// <typeparam name="TCreateInputDto">Input DTO of <see cref="AddItemModuleAction{TEntity, TCreateInputDto, TKey}"/>.</typeparam>
/// <typeparam name="TKey">Entity ID type.</typeparam>
public class AddItemContext<TEntity, TCreateInputDto, TKey>
    : IAddItemDtoValidationContext<TEntity, TCreateInputDto, TKey>,
      IAddItemEntityValidationContext<TEntity, TCreateInputDto, TKey>
    where TEntity : class, IEntity<TKey>
    where TCreateInputDto : class
{
    /// <summary>
    /// Initializes a new instance of the <see cref="AddItemContext{TEntity,TCreateInputDto,TKey}"/> class.
    /// </summary>
    /// <param name="tenantId">The tenant identifier.</param>
    /// <param name="inputDto">The input dto.</param>
    /// <param name="cancellationToken">The cancellation token.</param>
    public AddItemContext(TenantId tenantId, TCreateInputDto inputDto, CancellationToken cancellationToken)
    {
        // Entity is not set here; it stays null until SetEntity runs, so DTO validation must not
        // read it.
        TenantId = tenantId;
        InputDto = inputDto;
        CancellationToken = cancellationToken;
    }

    /// <summary>
    /// The tenant identifier.
    /// </summary>
    public TenantId TenantId { get; init; }

    /// <summary>
    /// Input DTO of <see cref="AddItemModuleAction{TEntity, TCreateInputDto, TKey}"/>.
    /// </summary>
    public TCreateInputDto InputDto { get; init; }

    /// <summary>
    /// Mapped entity from <see cref="TCreateInputDto"/> entity.
    /// </summary>
    public TEntity Entity { get; private set; } = null!;

    /// <summary>
    /// Shared data between validation and action.
    /// </summary>
    public ModuleActionContextData Data { get; } = new();

    /// <summary>
    /// Cancellation token for action.
    /// </summary>
    public CancellationToken CancellationToken { get; init; }

    /// <summary>
    /// Checks is validation of data was successfull; otherwise false.
    /// </summary>
    public bool ValidationSucceeded { get; internal set; } = true;

    /// <summary>
    /// Returns current context as DTO validation context.
    /// </summary>
    /// <returns>Current context in type of <see cref="IAddItemDtoValidationContext{TEntity,TCreateInputDto,TKey}"/>.</returns>
    public IAddItemDtoValidationContext<TEntity, TCreateInputDto, TKey> AsDtoValidationContext() => this;

    /// <summary>
    /// Returns current context as entity validation context.
    /// </summary>
    /// <returns>
    /// Current context in type of
    /// <see cref="IAddItemEntityValidationContext{TEntity,TCreateInputDto,TKey}" />.
    /// </returns>
    public IAddItemEntityValidationContext<TEntity, TCreateInputDto, TKey> AsEntityValidationContext() => this;

    /// <summary>
    /// Sets entity from input DTO entity.
    /// </summary>
    /// <param name="entity">Mapped <see cref="TCreateInputDto"/> to entity.</param>
    internal void SetEntity(TEntity entity) => Entity = entity;
}
