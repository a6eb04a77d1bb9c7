using System.Data;
using System.Data.Common;
using Ralrevio.KORM.Query;

namespace Ralrevio.KORM;

/// <summary>
/// <see cref="IDatabase"/> over an ADO.NET connection; the connection is opened on first use and
/// disposed with the database.
/// </summary>
public class Database : IDatabase, IDisposable
{
    private readonly DbConnection _connection;

    /// <summary>
    /// Creates the database over <paramref name="connection"/>.
    /// </summary>
    public Database(DbConnection connection)
    {
        _connection = connection ?? throw new ArgumentNullException(nameof(connection));
    }

    /// <inheritdoc />
    public IQuery<T> Query<T>() => new Query<T>(this);

    internal DbCommand CreateCommand()
    {
        if (_connection.State != ConnectionState.Open)
        {
            _connection.Open();
        }

        return _connection.CreateCommand();
    }

    /// <inheritdoc />
    public void Dispose()
    {
        _connection.Dispose();
        GC.SuppressFinalize(this);
    }
}
