using System.Linq;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Simple mapper interface.
/// </summary>
public interface IMapper
{
    /// <summary>
    /// Creates an instance of the mapped objectand sets it as the source.
    /// </summary>
    /// <typeparam name="TSource">Source type.</typeparam>
    /// <typeparam name="TDestination">Destination type.</typeparam>
    /// <param name="source">Source object.</param>
    /// <returns>Mapped object.</returns>
    TDestination Map<TSource, TDestination>(TSource source)
        where TDestination : class;

    /// <summary>
    /// Maps a destination object to a given source object instance.
    /// </summary>
    /// <typeparam name="TSource">Source type.</typeparam>
    /// <typeparam name="TDestination">Destination type.</typeparam>
    /// <param name="source">Source object.</param>
    /// <param name="destination">Destination object</param>
    void MapTo<TSource, TDestination>(TSource source, TDestination destination)
        where TDestination : class;

    /// <summary>
    /// Maps queryable to queryable.
    /// </summary>
    /// <typeparam name="TSource">Source type.</typeparam>
    /// <typeparam name="TDestination">Destination type.</typeparam>
    /// <param name="source">Source queryable.</param>
    /// <returns>Projected queryable.</returns>
    IQueryable<TDestination> ProjectTo<TSource, TDestination>(IQueryable<TSource> source)
        where TDestination : class;
}
