using Ralrevio.KORM.Query;

namespace Ralrevio.KORM;

/// <summary>
/// Database: entry point to queries.
/// </summary>
public interface IDatabase
{
    /// <summary>
    /// Starts a query for items of type <typeparamref name="T"/>; their public settable
    /// properties are the selected columns.
    /// </summary>
    IQuery<T> Query<T>();
}
