using Microsoft.Azure.Cosmos.Table;
using System;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Services
{
    /// <summary>
    /// Operations with azure table over storage client.
    /// </summary>
    public interface IAzureTableStorageService
    {
        /// <summary>
        /// Gets value from the table connection by row key.
        /// </summary>
        /// <typeparam name="T">Type of object.</typeparam>
        /// <param name="rowKey">Row key.</param>
        /// <returns>Object or <c>null</c>.</returns>
        Task<T> GetValueAsync<T>(string rowKey);

        /// <summary>
        /// Gets value from table with provided converter.
        /// </summary>
        /// <typeparam name="TDbValue">Database type.</typeparam>
        /// <typeparam name="TValue">Converted type.</typeparam>
        /// <param name="rowKey">Row key.</param>
        /// <param name="converter">Converter.</param>
        /// <returns>Converted value.</returns>
        Task<TValue> GetValueAsync<TDbValue, TValue>(string rowKey, Func<TDbValue, TValue> converter);

        /// <summary>
        /// Gets entity from the table.
        /// </summary>
        /// <typeparam name="T">Table entity type.</typeparam>
        /// <param name="rowKey">Row key.</param>
        /// <returns>Entity or <c>null</c>.</returns>
        Task<T> GetEntityAsync<T>(string rowKey) where T : ITableEntity;

        /// <summary>
        /// Saves value to database. If object already exists, it will be replaced.
        /// </summary>
        /// <typeparam name="T">Type of object.</typeparam>
        /// <param name="rowKey">Row key.</param>
        /// <param name="value">Value to save.</param>
        Task SaveValueAsync<T>(string rowKey, T value);

        /// <summary>
        /// Saves entity. It has to have valid RowKey value.. If object already exists, it will be replaced.
        /// </summary>
        /// <param name="entity">Value to save.</param>
        Task SaveEntityAsync(ITableEntity entity);
    }
}
