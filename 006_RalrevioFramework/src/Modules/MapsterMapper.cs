using System.Linq;
using Mapster;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Mapper, implemented for Mapster.
/// </summary>
public class MapsterMapper : IMapper
{
    /// <summary>
    /// Maps <paramref name="source"/> to type <typeparamref name="TDestination">TDestination</typeparamref>.
    /// </summary>
    /// <typeparam name="TSource">Source type.</typeparam>
    /// <typeparam name="TDestination">Destination type.</typeparam>
    /// <param name="source">Source object.</param>
    /// <returns>Object of <typeparamref name="TDestination">TDestination</typeparamref>.</returns>
    public TDestination Map<TSource, TDestination>(TSource source) where TDestination : class
        => source is TDestination destination ? destination : source.Adapt<TDestination>();

    /// <summary>
    /// Maps <paramref name="source"/> to <paramref name="destination"/>.
    /// </summary>
    /// <typeparam name="TSource">Source type.</typeparam>
    /// <typeparam name="TDestination">Destination type.</typeparam>
    /// <param name="source">Source object.</param>
    /// <param name="destination">Destination object.</param>
    public void MapTo<TSource, TDestination>(TSource source, TDestination destination) where TDestination : class
        => source.Adapt(destination);

    /// <summary>
    /// Projects <paramref name="source"/> objects to type <typeparamref name="TDestination">TDestination</typeparamref>.
    /// </summary>
    /// <typeparam name="TSource">Source type.</typeparam>
    /// <typeparam name="TDestination">Destination type.</typeparam>
    /// <param name="source">Source query.</param>
    /// <returns><paramref name="source"/> projected to type <typeparamref name="TDestination">TDestination</typeparamref>.</returns>
    public IQueryable<TDestination> ProjectTo<TSource, TDestination>(IQueryable<TSource> source) where TDestination : class
        => source.ProjectToType<TDestination>();
}
