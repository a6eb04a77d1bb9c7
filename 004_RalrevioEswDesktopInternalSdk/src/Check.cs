/*
 * Argument guards that throw on a missing value and otherwise return it unchanged, so constructors
 * can validate and assign in one expression.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Properties;
using System;

namespace Ralrevio.Esw.DesktopInternal.Sdk;

internal static class Check
{
    public static T NotNull<T>(T param, string paramName)
    {
        if (param == null)
        {
            throw new ArgumentNullException(paramName, Resources.Check_NotNull);
        }

        return param;
    }

    public static string NotNullOrWhiteSpace(string param, string paramName)
    {
        // Null goes through NotNull first, so it raises ArgumentNullException rather than
        // ArgumentException.
        NotNull(param, paramName);

        if (string.IsNullOrWhiteSpace(param))
        {
            throw new ArgumentException(Resources.Check_StringNotNullOrWhiteSpace, paramName);
        }

        return param;
    }
}
