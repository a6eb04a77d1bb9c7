using System.Globalization;

namespace Ralrevio.Framework.Extensions;

public static class ExtraPropsSourceExtensions
{
    /// <summary>
    /// Is there an item with <paramref name="name"/>.
    /// </summary>
    public static bool HasExtraProp(this IHasExtraProps source, string name)
    {
        // A null dictionary reads as having no props.
        return source.ExtraProps?.ContainsKey(name) ?? false;
    }

    /// <summary>
    /// If exist item with <paramref name="name"/> returns value of this item,
    /// otherwise returns <paramref name="defaultValue"/>.
    /// </summary>
    /// <param name="source"><see cref="IHasExtraProps"/> instance.</param>
    /// <param name="name">Name of extra property.</param>
    /// <param name="defaultValue">Default name if item doesn't exist.</param>
    public static object? GetExtraProp(this IHasExtraProps source, string name, object? defaultValue = null)
    {
        // A name stored with a null value returns that null, not defaultValue.
        return (source.ExtraProps?.TryGetValue(name, out object? result) ?? false) ? result : defaultValue;
    }

    /// <summary>
    /// If exist item with <paramref name="name"/> returns value of this item,
    /// otherwise returns <paramref name="defaultValue"/>.
    /// </summary>
    /// <typeparam name="TProperty">Type of property.</typeparam>
    /// <param name="source"><see cref="IHasExtraProps"/> instance.</param>
    /// <param name="name">Name of extra property.</param>
    /// <param name="defaultValue">Default name if item doesn't exist.</param>
    public static TProperty? GetExtraProp<TProperty>(this IHasExtraProps source, string name, TProperty? defaultValue = default)
    {
        object? value = source.GetExtraProp(name);
        // Unlike the non-generic overload, a stored null also yields defaultValue here.
        if (value is null)
        {
            return defaultValue;
        }

        Type type = Nullable.GetUnderlyingType(typeof(TProperty)) ?? typeof(TProperty);
        // Invariant culture makes a stored "1.5" convert to double 1.5 under any thread culture.
        // The value must implement IConvertible or already be TProperty, or ChangeType throws.
        return (TProperty?)Convert.ChangeType(value, type, CultureInfo.InvariantCulture);
    }

    /// <summary>
    /// Removes extra prop with <paramref name="name"/> if exist.
    /// </summary>
    public static TSource RemoveExtraProp<TSource>(this TSource source, string name)
        where TSource : IHasExtraProps
    {
        // No-op when the dictionary is null or the name is missing; returns source for chaining.
        source.ExtraProps?.Remove(name);
        return source;
    }
}
