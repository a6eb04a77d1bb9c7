/*
 * Table storage row holding one typed setting value under a partition key and a row key; the empty
 * constructor serves deserialization.
 */
using Microsoft.Azure.Cosmos.Table;

namespace Ralrevio.Esw.Base.Domain
{
    internal class SettingsEntity<T>
        : TableEntity
    {
        public T Value { get; set; }

        public SettingsEntity(string partition, string key, T value)
        {
            PartitionKey = partition;
            RowKey = key;
            Value = value;
        }

        public SettingsEntity()
        {
        }
    }
}
