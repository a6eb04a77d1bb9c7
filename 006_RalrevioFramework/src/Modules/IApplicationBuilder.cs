using Microsoft.Extensions.DependencyInjection;
using System;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Interface for application builders.
/// </summary>
public interface IApplicationBuilder
{
    /// <summary>
    /// Service collection.
    /// </summary>
    IServiceCollection Services { get; }

    /// <summary>
    /// Adds a module to the application.
    /// </summary>
    /// <typeparam name="TEntity">Entity class.</typeparam>
    /// <typeparam name="TEntityDto">Entity dto class.</typeparam>
    /// <typeparam name="TCreateInputDto">Create input dto class.</typeparam>
    /// <typeparam name="TUpdateInputDto">Update input dto class.</typeparam>
    /// <typeparam name="TKey">Entity key.</typeparam>
    /// <param name="moduleName">Module name</param>
    /// <param name="action">Action to configure module.</param>
    ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> AddModule<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>(
        string? moduleName = null,
        Action<ModuleOptions>? action = null)
        where TEntity : class, IEntity<TKey>
        where TEntityDto : class
        where TCreateInputDto : class
        where TUpdateInputDto : class;
}
