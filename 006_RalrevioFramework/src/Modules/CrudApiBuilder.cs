/*
 * Turns the read-only endpoint set into a full create, read, update and delete set for an entity.
 */
namespace Ralrevio.Framework.Modules;

public class CrudApiBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> : ReadOnlyApiBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>
    where TEntity : class, IEntity<TKey>
    where TEntityDto : class
{
    public override void OnApiBuilding(ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> context)
    {
        // The base call runs first, so the list and by-id read endpoints are set up before the
        // write endpoints are added.
        base.OnApiBuilding(context);
        context.WithPost()
               .WithPut()
               .WithDelete()
               .WithPatch();
    }
}

/// <summary>
/// Shorthand in which the entity type serves as the output, create and update DTO alike.
/// </summary>
public class CrudApiBuilder<TEntity, TKey> : CrudApiBuilder<TEntity, TEntity, TEntity, TEntity, TKey> where TEntity : class, IEntity<TKey>
{
}

/// <summary>
/// The same shorthand, with the key fixed to Guid.
/// </summary>
public class CrudApiBuilder<TEntity> : CrudApiBuilder<TEntity, TEntity, TEntity, TEntity, Guid> where TEntity : class, IEntity<Guid>
{
}
