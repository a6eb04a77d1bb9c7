using Microsoft.AspNetCore.Routing;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Builds the API.
/// </summary>
internal interface IApiBuilderDirector
{
    /// <summary>
    /// Builds all base endpoints.
    /// </summary>
    /// <param name="endpoints">Endpoint builder.</param>
    void Build(IEndpointRouteBuilder endpoints);
}

/// <summary>
/// Interface for API builders.
/// </summary>
/// <typeparam name="TEntity">Entity class.</typeparam>
/// <typeparam name="TEntityDto">Entity dto class.</typeparam>
/// <typeparam name="TCreateInputDto">Create input dto class.</typeparam>
/// <typeparam name="TUpdateInputDto">Update input dto class.</typeparam>
/// <typeparam name="TKey">Entity key.</typeparam>
public interface IApiBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>
    where TEntity : class, IEntity<TKey>
    where TEntityDto : class
{
    /// <summary>
    /// Sets some actions when builder is building API.
    /// </summary>
    /// <param name="context">Context for building controller.</param>
    void OnApiBuilding(
        ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> context);
}
