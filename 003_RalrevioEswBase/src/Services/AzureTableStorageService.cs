/*
 * Reads and writes entities and single typed values in one Azure Table Storage table named in the
 * options, always under the configured partition. Row keys given by callers are stored with an
 * optional configured prefix. Reads prefix the key for the lookup and put the unprefixed key back
 * on the returned entity, while writes prefix it before an insert-or-merge. The value helpers wrap
 * a value in a SettingsEntity and return default when no row exists.
 */
using Ralrevio.Esw.Base.Config;
using Ralrevio.Esw.Base.Domain;
using Ralrevio.Utils;
using Microsoft.Azure.Cosmos.Table;
using Microsoft.Extensions.Options;
using System;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Services
{
    /// <summary>
    /// Class for work with Azure Table Storage.
    /// </summary>
    public class AzureTableStorageService : IAzureTableStorageService
    {
        private readonly AzureTableStorageOptions _options;
        /// <summary>
        /// Only a reference is built lazily; the table is not created here, so it must already
        /// exist for operations to succeed.
        /// </summary>
        private readonly Lazy<CloudTable> _table;

        /// <summary>
        /// Creates an instance of <see cref="AzureTableStorageService"/>.
        /// </summary>
        /// <param name="options">Azure Table Storage options.</param>
        /// <exception cref="ArgumentNullException">
        /// <paramref name="options"/> is <c>null</c>.
        /// </exception>
        public AzureTableStorageService(IOptions<AzureTableStorageOptions> options)
        {
            _options = Check.NotNull(options?.Value, nameof(_options));

            _table = new Lazy<CloudTable>(InitializeSettingsTable);
        }

        private CloudTable InitializeSettingsTable()
        {
            CloudStorageAccount storageAccount = CloudStorageAccount.Parse(_options.ConnectionString);
            CloudTableClient tableClient = storageAccount.CreateCloudTableClient();
            return tableClient.GetTableReference(_options.TableName);
        }

        ///<inheritdoc/>
        public async Task<T> GetValueAsync<T>(string rowKey)
        {
            var value = await GetEntityAsync<SettingsEntity<T>>(rowKey);
            // A missing row yields default(T), for example 0 for int or null for string.
            return value != null ? value.Value : default;
        }

        ///<inheritdoc/>
        public async Task<TValue> GetValueAsync<TDbValue, TValue>(string rowKey, Func<TDbValue, TValue> converter)
        {
            var dbValue = await GetValueAsync<TDbValue>(rowKey).ConfigureAwait(false);

            // The converter also runs for a missing row, and then receives default(TDbValue).
            return converter.Invoke(dbValue);
        }

        ///<inheritdoc/>
        public async Task<T> GetEntityAsync<T>(string rowKey) where T : ITableEntity
        {
            var prefixedRowKey = AttachRowKeyPrefix(rowKey);
            var retrieveOperation = TableOperation.Retrieve<T>(_options.Partition, prefixedRowKey);
            var retrievedResult = await _table.Value.ExecuteAsync(retrieveOperation).ConfigureAwait(false);
            // A row that is absent, or whose result is not a T, ends in default.
            if (retrievedResult.Result is T entity)
            {
                // The returned entity carries the unprefixed key, so saving it back prefixes it once.
                entity.RowKey = rowKey;
                return entity;
            }
            return default;
        }

        /// <summary>
        /// Example: prefix "app_" and key "theme" give "app_theme", while a null or empty prefix
        /// leaves the key unchanged.
        /// </summary>
        private string AttachRowKeyPrefix(string rowKey)
            => string.IsNullOrEmpty(_options.RowKeyPrefix) ? rowKey : _options.RowKeyPrefix + rowKey;

        ///<inheritdoc/>
        public async Task SaveValueAsync<T>(string rowKey, T value)
        {
            var entity = new SettingsEntity<T>(_options.Partition, rowKey, value);

            await SaveEntityAsync(entity).ConfigureAwait(false);
        }

        ///<inheritdoc/>
        public async Task SaveEntityAsync(ITableEntity entity)
        {
            // The caller's entity is changed in place, so after saving, its RowKey holds the
            // prefixed key. InsertOrMerge keeps any existing stored properties that the entity
            // does not carry.
            entity.RowKey = AttachRowKeyPrefix(entity.RowKey);
            var insertOrMergeOperation = TableOperation.InsertOrMerge(entity);
            await _table.Value.ExecuteAsync(insertOrMergeOperation).ConfigureAwait(false);
        }
    }
}
