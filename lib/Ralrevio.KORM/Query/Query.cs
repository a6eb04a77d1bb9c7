/*
 * Reads the first item of T that meets a predicate: FirstOrDefault gets a command from the
 * database, has WhereBuilder write the condition and add its parameters to that same command,
 * selects each public writable property by name from the table set by From, and fills a new item
 * from the first row only.
 */
using System.Globalization;
using System.Linq.Expressions;
using System.Reflection;

namespace Ralrevio.KORM.Query;

/// <summary>
/// Query that reads items of <typeparamref name="T"/> with a parameterized SELECT.
/// </summary>
internal class Query<T> : IQuery<T>
{
    private readonly Database _database;
    private string _tableName = typeof(T).Name;

    public Query(Database database) => _database = database;

    public IQuery<T> From(string tableName)
    {
        _tableName = string.IsNullOrWhiteSpace(tableName)
            ? throw new ArgumentException("Table name can not be empty.", nameof(tableName))
            : tableName;
        return this;
    }

    public T? FirstOrDefault(Expression<Func<T, bool>> predicate)
    {
        ArgumentNullException.ThrowIfNull(predicate);
        // The same array names the SELECT columns and maps reader column i back to properties[i],
        // so both follow one order.
        PropertyInfo[] properties = typeof(T).GetProperties(BindingFlags.Public | BindingFlags.Instance)
            .Where(p => p.CanWrite)
            .ToArray();

        using var command = _database.CreateCommand();
        string where = new WhereBuilder(command).Build(predicate.Body);
        command.CommandText = $"SELECT {string.Join(", ", properties.Select(p => p.Name))} FROM {_tableName} WHERE {where}";

        using var reader = command.ExecuteReader();
        if (!reader.Read())
        {
            return default;
        }

        var item = (T)Activator.CreateInstance(typeof(T), nonPublic: true)!;
        for (int i = 0; i < reader.FieldCount; i++)
        {
            object value = reader.GetValue(i);
            if (value is not DBNull)
            {
                PropertyInfo property = properties[i];
                property.SetValue(item, ConvertValue(value, property.PropertyType));
            }
        }

        return item;
    }

    private static object ConvertValue(object value, Type propertyType)
    {
        // Unwraps nullable types; for an int? property and a long value 5, ChangeType gives int 5,
        // and enums are built from their number.
        Type type = Nullable.GetUnderlyingType(propertyType) ?? propertyType;
        if (type.IsInstanceOfType(value))
        {
            return value;
        }

        return type.IsEnum
            ? Enum.ToObject(type, value)
            : Convert.ChangeType(value, type, CultureInfo.InvariantCulture);
    }
}
