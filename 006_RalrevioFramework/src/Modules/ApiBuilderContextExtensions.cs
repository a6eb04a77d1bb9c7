using Ralrevio.Utils;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Routing;
using System.Diagnostics.CodeAnalysis;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Provide extensions to <see cref="ApiBuilderContext{TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey}"/> to build new routes.
/// </summary>
public static class ApiBuilderContextExtensions
{
    /// <summary>
    /// Appends the specified path to endpoints group and returns this endpoints group.
    /// </summary>
    /// <param name="context">Entity builder context.</param>
    /// <param name="basePath">Path which is added as group prefix.</param>
    /// <returns>Endpoints group builder.</returns>
    /// <exception cref="ArgumentNullException">
    ///     context is <c>null</c>
    ///     -or-
    ///     basePath is <c>null</c>.
    /// </exception>
    public static ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithBasePath<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>(
        this ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> context,
        [StringSyntax("Route")] string basePath)
        where TEntity : class, IEntity<TKey>
        where TEntityDto : class
        => context.WithGroup(basePath, _ => { });

    /// <summary>
    /// Makes new route for <c>GET</c> request. The initial path is <c>/</c>.
    /// </summary>
    /// <param name="context">Entity builder context.</param>
    /// <returns>
    /// Endpoint builder. Caller can configure this endpoint and sets his name or another properties.
    /// </returns>
    /// <exception cref="ArgumentNullException"><paramref name="context"/> is <c>null</c>.</exception>
    public static ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithGet<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>(
        this ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> context)
            where TEntity : class, IEntity<TKey>
            where TEntityDto : class
        => context.WithGet("/", _ => { });

    /// <summary>
    /// Makes new route for <c>GET</c> request. The initial path is <c>/{id}</c>.
    /// </summary>
    /// <param name="context">Entity builder context.</param>
    /// <returns>
    /// Endpoint builder. Caller can configure this endpoint and sets his name or another properties.
    /// </returns>
    /// <exception cref="ArgumentNullException"><paramref name="context"/> is <c>null</c>.</exception>
    public static ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithGetById<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>(
        this ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> context)
            where TEntity : class, IEntity<TKey>
            where TEntityDto : class
        => context.WithGetById("/{id}", _ => { });

    /// <summary>
    /// Makes new route for <c>POST</c> request. The initial path is <c>/</c>.
    /// </summary>
    /// <param name="context">Entity builder context.</param>
    /// <returns>
    /// Endpoint builder. Caller can configure this endpoint and sets his name or another properties.
    /// </returns>
    /// <exception cref="ArgumentNullException"><paramref name="context"/> is <c>null</c>.</exception>
    public static ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithPost<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>(
        this ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> context)
            where TEntity : class, IEntity<TKey>
            where TEntityDto : class
        => context.WithPost("/", _ => { });

    /// <summary>
    /// Makes new route for <c>PUT</c> request. The initial path is <c>/{id}</c>.
    /// </summary>
    /// <param name="context">Entity builder context.</param>
    /// <returns>
    /// Endpoint builder. Caller can configure this endpoint and sets his name or another properties.
    /// </returns>
    /// <exception cref="ArgumentNullException"><paramref name="context"/> is <c>null</c>.</exception>
    public static ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithPut<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>(
        this ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> context)
            where TEntity : class, IEntity<TKey>
            where TEntityDto : class
        => context.WithPut("/{id}", _ => { });

    /// <summary>
    /// Makes new route for <c>DELETE</c> request. The initial path is <c>/{id}</c>.
    /// </summary>
    /// <param name="context">Entity builder context.</param>
    /// <returns>
    /// Endpoint builder. Caller can configure this endpoint and sets his name or another properties.
    /// </returns>
    /// <exception cref="ArgumentNullException"><paramref name="context"/> is <c>null</c>.</exception>
    public static ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithDelete<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>(
        this ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> context)
            where TEntity : class, IEntity<TKey>
            where TEntityDto : class
        => context.WithDelete("/{id}", _ => { });

    /// <summary>
    /// Makes new route for <c>PATCH</c> request. The initial path is <c>/{id}</c>.
    /// </summary>
    /// <param name="context">Entity builder context.</param>
    /// <returns>
    /// Endpoint builder. Caller can configure this endpoint and sets his name or another properties.
    /// </returns>
    /// <exception cref="ArgumentNullException"><paramref name="context"/> is <c>null</c>.</exception>
    public static ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithPatch<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>(
        this ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> context)
            where TEntity : class, IEntity<TKey>
            where TEntityDto : class
        => context.WithPatch("/{id}", _ => { });
}
