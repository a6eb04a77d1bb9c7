namespace Ralrevio.Framework.Modules;

/// <summary>
/// Provides create/update operations for entities where input, entity and response representations all use the same type.
/// </summary>
/// <typeparam name="TEntity">The domain entity type implementing <see cref="IEntity{TKey}"/>.</typeparam>
/// <typeparam name="TKey">The type of the entity identifier.</typeparam>
/// <remarks>
/// Use this variant when DTOs are identical to the entity to avoid extra projections.
/// </remarks>
public class WriteOnlyService<TEntity, TKey> : WriteOnlyService<TEntity, TEntity, TEntity, TKey>
    where TEntity : class, IEntity<TKey>
{
    /// <summary>
    /// Initializes a new instance of the <see cref="WriteOnlyService{TEntity, TKey}"/> class.
    /// </summary>
    /// <param name="serviceLocator">The service locator instance.</param>
    public WriteOnlyService(IServiceLocator serviceLocator) : base(serviceLocator)
    {
    }
}

/// <summary>
/// Provides create/update operations for entities whose create/update input, entity and response DTOs are the same type,
/// using a default <see cref="Guid"/> identifier type.
/// </summary>
/// <typeparam name="TEntity">The domain entity type implementing <see cref="IEntity{TKey}"/> with <see cref="Guid"/> key.</typeparam>
public class WriteOnlyService<TEntity> : WriteOnlyService<TEntity, TEntity, TEntity, Guid>
    where TEntity : class, IEntity<Guid>
{
    /// <summary>
    /// Initializes a new instance of the <see cref="WriteOnlyService{TEntity}"/> class.
    /// </summary>
    /// <param name="serviceLocator">The service locator instance.</param>
    public WriteOnlyService(IServiceLocator serviceLocator) : base(serviceLocator)
    {
    }
}
