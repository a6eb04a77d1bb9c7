using System;

namespace Ralrevio.Framework.OData;

/// <summary>
/// Extension methods for <see cref="Type"/>.
/// </summary>
internal static class TypeExtensions
{
    /// <summary>
    /// Gets the entity name of the type (full name with dots replaced by dashes).
    /// </summary>
    public static string GetEntityName(this Type type)
    {
        // For example, My.App.Order becomes My-App-Order.
        return type.FullName.Replace(".", "-");
    }
}
