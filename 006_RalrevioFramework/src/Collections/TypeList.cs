using System.Collections;

namespace Ralrevio.Framework.Collections;

/// <summary>
/// Ordered list of types derived from <typeparamref name="TBase"/>.
/// </summary>
/// <typeparam name="TBase">Base type of the listed types.</typeparam>
public sealed class TypeList<TBase> : IEnumerable<Type>
{
    private readonly List<Type> _types = [];

    public void Add<T>() where T : TBase => _types.Add(typeof(T));

    public IEnumerator<Type> GetEnumerator() => _types.GetEnumerator();

    IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
}
