namespace Ralrevio.Framework.Modules;

/// <summary>
/// Interface for module configuration context.
/// </summary>
/// <typeparam name="TEntity">Entity class.</typeparam>
/// <typeparam name="TEntityDto">Entity dto class.</typeparam>
/// <typeparam name="TCreateInputDto">Create input dto class.</typeparam>
/// <typeparam name="TUpdateInputDto">Update input dto class.</typeparam>
/// <typeparam name="TKey">Entity key.</typeparam>
public interface IModuleContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>
    where TEntity : class, IEntity<TKey>
    where TEntityDto : class
    where TCreateInputDto : class
    where TUpdateInputDto : class
{
    /// <summary>
    /// This function is fired when you build module.
    /// </summary>
    /// <param name="context">Module builder.</param>
    /// <exception cref="ModuleException">When some error occured.</exception>
    void OnModuleBuilding(ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> context);
}
