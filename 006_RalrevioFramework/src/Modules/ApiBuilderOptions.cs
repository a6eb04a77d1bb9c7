/*
 * Collects endpoint filters, each tagged with an HTTP method kind or with a sentinel meaning every
 * method. It returns the filters that apply to a requested method. Each filter type is created
 * once and shared across all its registrations.
 */
using Microsoft.AspNetCore.Http;
using System.Collections.Generic;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Options to configure API builder.
/// </summary>
public sealed class ApiBuilderOptions
{
    /// <summary>
    /// Sentinel for filters with no method, so it must not equal any EndpointMethods value cast to
    /// int.
    /// </summary>
    private const int DefaultMethods = int.MinValue;

    private readonly List<(int Method, IEndpointFilter Filter)> _allFilters = [];
    private readonly Dictionary<Type, IEndpointFilter> _filters = [];

    internal void AddEndpointFilter<TFilter>()
        where TFilter : class, IEndpointFilter, new()
        => AddEndpointFilter<TFilter>(DefaultMethods);

    internal void AddEndpointFilter<TFilter>(EndpointMethods method)
        where TFilter : class, IEndpointFilter, new()
        => AddEndpointFilter<TFilter>((int)method);

    /// <summary>
    /// Keeps registration order; for example, filter A added for all methods, then B for one
    /// method, yields A, B for that method and only A for others.
    /// </summary>
    internal IEnumerable<IEndpointFilter> this[EndpointMethods method]
        => _allFilters
            .Where(f => f.Method == DefaultMethods || f.Method == (int)method)
            .Select(f => f.Filter);

    private void AddEndpointFilter<TFilter>(int method)
        where TFilter : class, IEndpointFilter, new()
        => _allFilters.Add((method, CreateInstance<TFilter>()));

    private IEndpointFilter CreateInstance<TFilter>()
        where TFilter : class, IEndpointFilter, new()
    {
        Type type = typeof(TFilter);
        // A repeated filter type reuses the cached instance, so the list may hold one object
        // twice.
        if (!_filters.TryGetValue(type, out IEndpointFilter? filter))
        {
            filter = new TFilter();
            _filters.Add(type, filter);
        }

        return filter;
    }
}
