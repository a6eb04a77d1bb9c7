/*
 * Configures the list and get-by-id endpoints for an entity. The variants with fewer type
 * arguments reuse the entity as every DTO type, and the shortest one also fixes the key to Guid.
 */
namespace Ralrevio.Framework.Modules;

public class ReadOnlyApiBuilder<TEntity, TEntityDto, TEntityInputDto, TUpdateInputDto, TKey> : IApiBuilder<TEntity, TEntityDto, TEntityInputDto, TUpdateInputDto, TKey>
    where TEntity : class, IEntity<TKey>
    where TEntityDto : class
{
    /// <summary>
    /// Virtual, so derived builders can call this first and then add more endpoints.
    /// </summary>
    public virtual void OnApiBuilding(ApiBuilderContext<TEntity, TEntityDto, TEntityInputDto, TUpdateInputDto, TKey> context) =>
        context.WithGet()
               .WithGetById();
}

public class ReadOnlyApiBuilder<TEntity, TKey> : ReadOnlyApiBuilder<TEntity, TEntity, TEntity, TEntity, TKey> where TEntity : class, IEntity<TKey>
{
}

public class ReadOnlyApiBuilder<TEntity> : ReadOnlyApiBuilder<TEntity, TEntity, TEntity, TEntity, Guid> where TEntity : class, IEntity<Guid>
{
}
