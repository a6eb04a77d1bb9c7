using System.Linq.Expressions;

namespace Ralrevio.KORM.Query;

/// <summary>
/// Query for items of type <typeparamref name="T"/>.
/// </summary>
public interface IQuery<T>
{
    /// <summary>
    /// Sets the table the items are read from (by default the name of <typeparamref name="T"/>).
    /// </summary>
    IQuery<T> From(string tableName);

    /// <summary>
    /// Returns the first item that meets <paramref name="predicate"/>, or default when there is none.
    /// </summary>
    T? FirstOrDefault(Expression<Func<T, bool>> predicate);
}
