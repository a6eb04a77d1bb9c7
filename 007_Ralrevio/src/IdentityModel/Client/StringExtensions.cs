/*
 * Treats null, empty and whitespace-only strings alike as missing, so IsMissing and IsPresent
 * always give opposite answers.
 */
using System;
using System.Diagnostics;

namespace IdentityModel.Client
{
    /// <summary>
    /// Extensions to string class.
    /// </summary>
    internal static class StringExtensions
    {
        [DebuggerStepThrough]
        public static bool IsMissing(this string value)
        {
            // A value such as "   " counts as missing.
            return String.IsNullOrWhiteSpace(value);
        }

        [DebuggerStepThrough]
        public static bool IsPresent(this string value)
        {
            return !value.IsMissing();
        }
    }
}
