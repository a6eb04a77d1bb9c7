namespace Ralrevio.Framework.Extensions;

internal static class TypeExtensions
{
    /// <summary>
    /// Is <paramref name="type"/> open generic?
    /// </summary>
    /// <param name="type">Type.</param>
    public static bool IsOpenGeneric(this Type type)
    {
        // True for List<> and for types built from unbound type parameters.
        return type.IsGenericTypeDefinition || type.ContainsGenericParameters;
    }
}
