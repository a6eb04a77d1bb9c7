/*
 * Builds the API for one entity module in three ordered steps. Build gives the shared context its
 * endpoint route builder, lets the injected API builder configure routes on that same context,
 * then asks the context to emit them.
 */
using Ralrevio.Utils;
using Microsoft.AspNetCore.Routing;

namespace Ralrevio.Framework.Modules;

internal sealed class ApiBuilderDirector<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> : IApiBuilderDirector
                   where TEntity : class, IEntity<TKey>
                   where TEntityDto : class
{
    private readonly IApiBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> _builder;
    private readonly ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> _context;

    public ApiBuilderDirector(
        IApiBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> builder,
        ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> context)
    {
        _builder = Check.NotNull(builder, nameof(builder));
        _context = Check.NotNull(context, nameof(context));
    }

    public void Build(IEndpointRouteBuilder endpoints)
    {
        // Endpoints are validated and stored first, so the builder's configuration and BuildApi
        // both run against a context that already has its route target.
        _context.SetEndpoints(Check.NotNull(endpoints, nameof(endpoints)));
        _builder.OnApiBuilding(_context);
        _context.BuildApi();
    }
}
