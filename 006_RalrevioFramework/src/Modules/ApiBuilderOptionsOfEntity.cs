using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.Options;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Represents the options for the API builder.
/// </summary>
/// <typeparam name="TEntity">Type of the entity.</typeparam>
public sealed class ApiBuilderOptions<TEntity>
{
    /// <summary>
    /// Sentinel meaning "applies to every method"; it must not collide with any cast
    /// EndpointMethods value a caller passes.
    /// </summary>
    private const int defaultMethods = int.MinValue;

    /// <summary>
    /// Registration order is kept, so filters come back in the order they were added.
    /// </summary>
    private readonly List<(int Methods, IEndpointFilter Filter)> _allFilters = [];
    private readonly Dictionary<Type, IEndpointFilter> _filters = [];

    /// <summary>
    /// Adds an endpoint filter of type <typeparamref name="TFilter"/> to the API builder.
    /// </summary>
    /// <typeparam name="TFilter">Type of the filter.</typeparam>
    internal void AddEndpointFilter<TFilter>() where TFilter : class, IEndpointFilter, new()
    {
        AddEndpointFilter<TFilter>(defaultMethods);
    }

    internal void AddEndpointFilter<TFilter>(EndpointMethods method) where TFilter : class, IEndpointFilter, new()
    {
        AddEndpointFilter<TFilter>((int)method);
    }

    private void AddEndpointFilter<TFilter>(int method) where TFilter : class, IEndpointFilter, new()
    {
        _allFilters.Add((method, CreateInstance<TFilter>()));
    }

    /// <summary>
    /// Add or create an instance of the filter of type <typeparamref name="TFilter"/>.
    /// </summary>
    /// <typeparam name="TFilter">Type of the filter.</typeparam>
    /// <returns>Instance of the filter.</returns>
    private IEndpointFilter CreateInstance<TFilter>() where TFilter : class, IEndpointFilter, new()
    {
        var type = typeof(TFilter);
        // One shared instance per filter type, so adding the same filter for several methods
        // reuses a single object.
        if (!_filters.TryGetValue(type, out var filter))
        {
            filter = new TFilter();
            _filters.Add(type, filter);
        }

        return filter;
    }

    internal IEnumerable<IEndpointFilter> this[EndpointMethods method]
    {
        // Lazy query: filters added after this is read still appear when it is enumerated.
        get => _allFilters
            .Where(f => f.Methods == defaultMethods || f.Methods == (int)method)
            .Select(f => f.Filter);
    }
}
