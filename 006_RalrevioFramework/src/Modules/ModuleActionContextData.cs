/*
 * Stores at most one object per type, in a dictionary created on the first non-null write. Typed
 * Get and Set helpers sit over a Type indexer. Reading a missing type yields null, writing null
 * removes the entry, and enumeration yields nothing until something is stored.
 */
using System.Collections;

namespace Ralrevio.Framework.Modules;

public class ModuleActionContextData : IEnumerable<KeyValuePair<Type, object>>
{
    private IDictionary<Type, object>? _data;

    /// <summary>
    /// Returns data object with specified <c>TData</c> type.
    /// </summary>
    /// <typeparam name="TData">Type of data object.</typeparam>
    /// <returns>Value.</returns>
    public TData? Get<TData>() => (TData?)this[typeof(TData)];

    /// <summary>
    /// The key is the static type argument, not the runtime type: Set&lt;object&gt;("x") is found
    /// by Get&lt;object&gt;() but not by Get&lt;string&gt;().
    /// </summary>
    public void Set<TData>(TData data) => this[typeof(TData)] = data!;

    IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();

    public IEnumerator<KeyValuePair<Type, object>> GetEnumerator()
    {
        if (_data is not null)
        {
            foreach (var item in _data)
            {
                yield return item;
            }
        }
    }

    public object? this[Type key]
    {
        get
        {
            if (key is null)
            {
                throw new ArgumentNullException(nameof(key));
            }

            return _data is null || !_data.TryGetValue(key, out object? value)
                   ? null
                   : value;
        }
        set
        {
            if (key is null)
            {
                throw new ArgumentNullException(nameof(key));
            }

            // A null value deletes the entry instead of storing null; before any write there is
            // nothing to remove.
            if (value is null)
            {
                _data?.Remove(key);
                return;
            }

            _data ??= new Dictionary<Type, object>();
            _data[key] = value;
        }
    }
}
