using System;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Extension methods for <see cref="IApplicationBuilder"/>.
/// </summary>
public static class ApplicationBuilderExtensions
{
    /// <summary>
    /// Adds a module.
    /// </summary>
    /// <typeparam name="TEntity">The type of the entity.</typeparam>
    /// <param name="builder">The application builder.</param>
    /// <param name="moduleName">The name of the module.</param>
    /// <param name="action">The action.</param>
    public static ModuleBuilder<TEntity, TEntity, TEntity, TEntity, Guid> AddModule<TEntity>(
        this IApplicationBuilder builder,
        string? moduleName = null,
        Action<ModuleOptions>? action = null)
        where TEntity : class, IEntity<Guid>
        => builder.AddModule<TEntity, TEntity, TEntity, TEntity, Guid>(moduleName, action);

    /// <summary>
    /// Adds a module.
    /// </summary>
    /// <typeparam name="TEntity">The type of the entity.</typeparam>
    /// <typeparam name="TKey">The type of the key.</typeparam>
    /// <param name="builder">The application builder.</param>
    /// <param name="moduleName">The name of the module.</param>
    /// <param name="action">The action.</param>
    public static ModuleBuilder<TEntity, TEntity, TEntity, TEntity, TKey> AddModule<TEntity, TKey>(
        this IApplicationBuilder builder,
        string? moduleName = null,
        Action<ModuleOptions>? action = null)
        where TEntity : class, IEntity<TKey>
        => builder.AddModule<TEntity, TEntity, TEntity, TEntity, TKey>(moduleName, action);

    /// <summary>
    /// Adds the module using application builder.
    /// </summary>
    /// <typeparam name="TEntity">The type of the entity.</typeparam>
    /// <typeparam name="TEntityDto">The type of the entity dto.</typeparam>
    /// <typeparam name="TCreateInputDto">The type of the input dto.</typeparam>
    /// <typeparam name="TUpdateInputDto">The type of the update input dto.</typeparam>
    /// <param name="builder">The application builder.</param>
    /// <param name="moduleName">The name of the module.</param>
    /// <param name="action">The action.</param>
    public static ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, Guid> AddModule<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto>(
        this IApplicationBuilder builder,
        string? moduleName = null,
        Action<ModuleOptions>? action = null)
        where TEntity : class, IEntity<Guid>
        where TEntityDto : class
        where TCreateInputDto : class
        where TUpdateInputDto : class
        => builder.AddModule<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, Guid>(moduleName, action);

    /// <summary>
    /// Adds a module.
    /// </summary>
    /// <typeparam name="TEntity">The type of the entity.</typeparam>
    /// <typeparam name="TEntityDto">The type of the entity dto.</typeparam>
    /// <typeparam name="TEntityInputDto">The type of the entity input dto.</typeparam>
    /// <typeparam name="TUpdateInputDto">The type of the update input dto.</typeparam>
    /// <typeparam name="TKey">The type of the key.</typeparam>
    /// <param name="builder">The application builder.</param>
    /// <param name="context">The context.</param>
    /// <param name="moduleName">The name of the module.</param>
    public static IApplicationBuilder AddModule<TEntity, TEntityDto, TEntityInputDto, TUpdateInputDto, TKey>(
        this IApplicationBuilder builder,
        IModuleContext<TEntity, TEntityDto, TEntityInputDto, TUpdateInputDto, TKey> context,
        string? moduleName = null)
        where TEntity : class, IEntity<TKey>
        where TEntityDto : class
        where TEntityInputDto : class
        where TUpdateInputDto : class
    {
        // Here the module name is passed, but no configure action. Options can only come from what
        // the context does with the returned builder.
        var moduleBuilder = builder.AddModule<TEntity, TEntityDto, TEntityInputDto, TUpdateInputDto, TKey>(moduleName);
        // The context configures the module builder. The application builder is returned instead
        // of the module builder, so calls can be chained across modules.
        context.OnModuleBuilding(moduleBuilder);
        return builder;
    }
}
