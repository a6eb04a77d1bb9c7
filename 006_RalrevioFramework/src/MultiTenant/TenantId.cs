using System.ComponentModel;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System.Text.Json;
using System.Text.Json.Serialization;
using Ralrevio.Framework.Extensions;

namespace Ralrevio.Framework.Multitenant;

/// <summary>
/// Identification of tenant.
/// </summary>
[DebuggerDisplay("{Value}", Type = "TenantId")]
[TypeConverter(typeof(TenantIdTypeConverter))]
[JsonConverter(typeof(TenantIdSystemTextJsonConverter))]
public readonly partial struct TenantId : IParsable<TenantId>, IComparable<TenantId>, IEquatable<TenantId>, IFormattable
{
    /// <summary>
    /// Gets or sets a value indicating whether to serialize value as string or <cref langword="long"/>.
    /// Default value is <cref langword="false"/>, serialize tenant id as string.
    /// </summary>
    public static bool SerializeAsInt64 { get; set; }

    /// <summary>
    /// String representation of <see cref="TenantId"/>.
    /// </summary>
    /// <param name="id">Tenant id.</param>
    public static explicit operator string(TenantId id) => id.ToString();

    /// <summary>
    /// Parses a string into a value.
    /// </summary>
    /// <param name="s">The string to parse.</param>
    /// <returns>The result of parsing <paramref name="s"/>.</returns>
    public static TenantId Parse(string s) => Parse(s, null);

    /// <summary>
    /// Parses a string into a value.
    /// </summary>
    /// <param name="s">The string to parse.</param>
    /// <param name="provider">An object that provides culture-specific formatting information about <paramref name="s"/>.</param>
    /// <returns>The result of parsing <paramref name="s"/>.</returns>
    public static TenantId Parse(string s, IFormatProvider? provider) =>
        TryParse(s, provider, out TenantId result) ?
            result :
            throw new FormatException("Invalid format of TenantId. Input string must by parsable as GUID or integer value.");

    /// <summary>
    /// Tries to parse a string into a value.
    /// </summary>
    /// <param name="s">The string to parse.</param>
    /// <param name="provider">An object that provides culture-specific formatting information about <paramref name="s"/>.</param>
    /// <param name="result">On return, contains the result of succesfully parsing <paramref name="s"/> or an undefined value on failure.</param>
    /// <returns>
    /// <cref langword="true" /> if <paramref name="s"/> was successfully parsed; otherwise,
    /// <cref langword="false"/>.
    /// </returns>
    public static bool TryParse([NotNullWhen(true)] string? s, IFormatProvider? provider, [MaybeNullWhen(false)] out TenantId result)
    {
        // Null or empty input fails without reaching the span parser and leaves Empty in result.
        if (string.IsNullOrEmpty(s))
        {
            result = Empty;
            return false;
        }

        return TryParse(s.AsSpan(), provider, out result);
    }

    /// <summary>
    /// Tries to parse a string into a value.
    /// </summary>
    /// <param name="s">The string to parse.</param>
    /// <param name="result">On return, contains the result of succesfully parsing <paramref name="s"/> or an undefined value on failure.</param>
    /// <returns>
    /// <cref langword="true" /> if <paramref name="s"/> was successfully parsed; otherwise,
    /// <cref langword="false"/>.
    /// </returns>
    public static bool TryParse([NotNullWhen(true)] string? s, out TenantId result) =>
        TryParse(s, null, out result);

    /// <summary>
    /// Tries to parse a span into a value.
    /// </summary>
    /// <param name="s">The span to parse.</param>
    /// <param name="result">On return, contains the result of succesfully parsing <paramref name="s"/> or an undefined value on failure.</param>
    /// <returns>
    /// <cref langword="true" /> if <paramref name="s"/> was successfully parsed; otherwise,
    /// <cref langword="false"/>.
    /// </returns>
    public static bool TryParse(ReadOnlySpan<char> s, out TenantId result) =>
        TryParse(s, null, out result);

    /// <summary>
    /// Tries to parse a span into a value.
    /// </summary>
    /// <param name="s">The span to parse.</param>
    /// <param name="provider">An object that provides culture-specific formatting information about <paramref name="s"/>.</param>
    /// <param name="result">On return, contains the result of succesfully parsing <paramref name="s"/> or an undefined value on failure.</param>
    /// <returns>
    /// <cref langword="true" /> if <paramref name="s"/> was successfully parsed; otherwise,
    /// <cref langword="false"/>.
    /// </returns>
    public static bool TryParse(ReadOnlySpan<char> s, IFormatProvider? provider, out TenantId result)
    {
        // Guid is tried first, so an input that parses as both a GUID and a number is always read
        // as a GUID.
        if (Guid.TryParse(s, provider, out Guid guidResult))
        {
            result = new TenantId(guidResult);
            return true;
        }

        // A numeric input is mapped into a GUID through ToGuid, so the numeric and GUID forms of
        // the same tenant compare equal once parsed.
        if (long.TryParse(s, provider, out long longResult))
        {
            result = new TenantId(longResult.ToGuid());
            return true;
        }

        // On failure result is Empty, which cannot be told apart from a successfully parsed
        // all-zero GUID, so callers must check the return value.
        result = Empty;
        return false;
    }

    /// <summary>
    /// Same mapping as the numeric branch of TryParse; used by the JSON reader when
    /// SerializeAsInt64 is set.
    /// </summary>
    internal static TenantId FromLong(long id) => new(id.ToGuid());
}
