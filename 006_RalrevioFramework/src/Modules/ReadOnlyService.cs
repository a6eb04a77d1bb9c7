using Ralrevio.Framework.Multitenant;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Provides read-only operations for entities where entity and response representations use the same type.
/// </summary>
/// <typeparam name="TEntity">The entity type.</typeparam>
/// <typeparam name="TKey">The entity identifier type.</typeparam>
public class ReadOnlyService<TEntity, TKey> : ReadOnlyService<TEntity, TEntity, TKey>
    where TEntity : class, IEntity<TKey>
{
    /// <summary>
    /// Initializes a new instance of the <see cref="ReadOnlyService{TEntity, TKey}"/> class.
    /// </summary>
    /// <param name="serviceLocator">The service locator used to resolve dependencies.</param>
    public ReadOnlyService(IServiceLocator serviceLocator) : base(serviceLocator)
    {
    }
}

/// <summary>
/// Provides read-only operations for entities where entity and response representations use the same type,
/// using a default <see cref="Guid"/> identifier type.
/// </summary>
/// <typeparam name="TEntity">The entity type.</typeparam>
public class ReadOnlyService<TEntity> : ReadOnlyService<TEntity, TEntity, Guid>
    where TEntity : class, IEntity<Guid>
{
    /// <summary>
    /// Initializes a new instance of the <see cref="ReadOnlyService{TEntity}"/> class.
    /// </summary>
    /// <param name="serviceLocator">The service locator used to resolve dependencies.</param>
    public ReadOnlyService(IServiceLocator serviceLocator) : base(serviceLocator)
    {
    }
}

/// <summary>
/// Provides read-only operations for entities of type <typeparamref name="TEntity"/> with explicit DTOs.
/// </summary>
/// <typeparam name="TEntity">The entity type.</typeparam>
/// <typeparam name="TEntityDto">The DTO type exposed to clients.</typeparam>
/// <typeparam name="TKey">The entity identifier type.</typeparam>
public class ReadOnlyService<TEntity, TEntityDto, TKey> : IReadOnlyService<TEntity, TEntityDto, TKey>
    where TEntity : class, IEntity<TKey>
    where TEntityDto : class
{
    /// <summary>
    /// Both dependencies are resolved lazily, so a service that only uses its own override never
    /// asks the locator for the mapper or the repository.
    /// </summary>
    private readonly Lazy<IMapper> _mapper;
    private readonly Lazy<IReadOnlyRepository<TEntity, TKey>> _repository;

    /// <summary>
    /// Initializes a new instance of the <see cref="ReadOnlyService{TEntity, TEntityDto, TKey}"/> class.
    /// </summary>
    /// <param name="serviceLocator">The service locator used to resolve dependencies.</param>
    public ReadOnlyService(IServiceLocator serviceLocator)
    {
        // The service type is passed as a second type argument to the locator, probably so that a
        // failed lookup can report which service asked for it.
        _mapper = new(() => serviceLocator.GetService<IMapper, ReadOnlyService<TEntity, TEntityDto, TKey>>());
        _repository = new(() => serviceLocator.GetService<IReadOnlyRepository<TEntity, TKey>, ReadOnlyService<TEntity, TEntityDto, TKey>>());
    }

    /// <summary>
    /// Gets the current mapper.
    /// </summary>
    protected IMapper Mapper => _mapper.Value;

    /// <summary>
    /// Gets the repository.
    /// </summary>
    protected IReadOnlyRepository<TEntity, TKey> Repository => _repository.Value;

    /// <summary>
    /// Gets the item asynchronously.
    /// </summary>
    /// <param name="tenantId">The tenant identifier.</param>
    /// <param name="id">The entity identifier.</param>
    /// <param name="cancellationToken">The cancellation token.</param>
    /// <returns>A <see cref="Task{TResult}"/> that represents the asynchronous operation.</returns>
    public async Task<TEntityDto> GetItemAsync(TenantId tenantId, TKey id, CancellationToken cancellationToken = default)
    {
        // Retrieval, then the after-hook, then mapping: this order lets an override of
        // OnAfterGetItemAsync check or change the entity before it is turned into a DTO.
        var item = await GetItemCoreAsync(tenantId, id, cancellationToken);

        // The hook receives whatever GetItemCoreAsync returned, and that may be null if the
        // repository returns nothing, so overrides should handle null.
        await OnAfterGetItemAsync(item, tenantId, cancellationToken);

        // MapToDtoAsync turns a null entity into a null DTO, even though the declared return type
        // is not nullable.
        return await MapToDtoAsync(item, tenantId, cancellationToken);
    }

    /// <summary>
    /// Gets the item asynchronously.
    /// </summary>
    /// <param name="tenantId">The tenant identifier.</param>
    /// <param name="id">The entity identifier.</param>
    /// <param name="cancellationToken">The cancellation token.</param>
    /// <returns>A <see cref="Task{TResult}"/> that represents the asynchronous operation.</returns>
    protected virtual Task<TEntity> GetItemCoreAsync(TenantId tenantId, TKey id, CancellationToken cancellationToken = default)
        => Repository.GetItemAsync(tenantId, id, cancellationToken);

    /// <summary>
    /// Gets the items asynchronously.
    /// </summary>
    /// <param name="tenantId">The tenant identifier.</param>
    /// <param name="cancellationToken">The cancellation token.</param>
    /// <returns>A <see cref="Task{TResult}"/> that represents the asynchronous operation.</returns>
    public async Task<IQueryable<TEntityDto>> GetItemsAsync(TenantId tenantId, CancellationToken cancellationToken = default)
    {
        // Items stay an IQueryable throughout, so the hook and the projection add to the query
        // instead of loading the rows.
        var items = await GetItemsCoreAsync(tenantId, cancellationToken);

        // The hook gets the query before projection, but it cannot replace it: the returned task
        // has no result, so only side effects are kept.
        await OnAfterGetItemsAsync(items, tenantId, cancellationToken);

        // Projection goes through the mapper's ProjectTo, so the DTO mapping must be something the
        // query provider can translate.
        return ProjectToDto(items, tenantId);
    }

    /// <summary>
    /// Gets the items asynchronously.
    /// </summary>
    /// <param name="tenantId">The tenant identifier.</param>
    /// <param name="cancellationToken">The cancellation token.</param>
    /// <returns>A <see cref="Task{TResult}"/> that represents the asynchronous operation.</returns>
    protected virtual Task<IQueryable<TEntity>> GetItemsCoreAsync(TenantId tenantId, CancellationToken cancellationToken = default)
        => Repository.GetItemsAsync(tenantId, cancellationToken);

    /// <summary>
    /// Called after the item has been retrieved.
    /// </summary>
    /// <param name="item">The entity instance.</param>
    /// <param name="tenantId">The tenant identifier.</param>
    /// <param name="cancellationToken">The cancellation token.</param>
    /// <returns>A <see cref="Task"/> that represents the asynchronous operation.</returns>
    protected virtual Task OnAfterGetItemAsync(TEntity item, TenantId tenantId, CancellationToken cancellationToken)
        => Task.CompletedTask;

    /// <summary>
    /// Called after the items have been retrieved.
    /// </summary>
    /// <param name="items">The queryable set of item.</param>
    /// <param name="tenantId">The tenant identifier.</param>
    /// <param name="cancellationToken">The cancellation token.</param>
    /// <returns>A <see cref="Task"/> that represents the asynchronous operation.</returns>
    protected virtual Task OnAfterGetItemsAsync(IQueryable<TEntity> items, TenantId tenantId, CancellationToken cancellationToken)
        => Task.CompletedTask;

    /// <summary>
    /// Projects the query to DTO.
    /// </summary>
    /// <param name="items">The queryable items.</param>
    /// <param name="tenantId">The tenant identifier.</param>
    /// <returns>Returns <see cref="IQueryable{TEntityDto}"/>.</returns>
    protected virtual IQueryable<TEntityDto> ProjectToDto(IQueryable<TEntity> items, TenantId tenantId)
        => Mapper.ProjectTo<TEntity, TEntityDto>(items);

    /// <summary>
    /// Maps the item to DTO.
    /// </summary>
    /// <param name="item">The item to map.</param>
    /// <param name="tenantId">The tenant identifier.</param>
    /// <param name="cancellationToken">The cancellation token.</param>
    /// <returns>Returns <see cref="Task{TResult}"/>.</returns>
    protected virtual Task<TEntityDto?> MapToDtoAsync(TEntity? item, TenantId tenantId, CancellationToken cancellationToken)
        => item is null
            ? Task.FromResult<TEntityDto?>(null)
            : Task.FromResult<TEntityDto?>(Mapper.Map<TEntity, TEntityDto>(item));
}
