using System.ComponentModel;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using Ralrevio.Framework.Extensions;

namespace Ralrevio.Framework.Identity;

/// <summary>
/// Uniquely identifies a user across all tenants.
/// Supports GUID or integer value.
/// </summary>
[DebuggerDisplay("{Value}", Type = "UserId")]
[TypeConverter(typeof(UserIdTypeConverter))]
[System.Text.Json.Serialization.JsonConverter(typeof(UserIdSystemTextJsonConverter))]
public readonly struct UserId
    : IParsable<UserId>, IComparable<UserId>, IEquatable<UserId>, IFormattable
{
    /// <summary>
    /// An empty (invalid) UserId.
    /// </summary>
    public static readonly UserId Empty = new(Guid.Empty);
    /// <summary>
    /// Cached so the type name is not looked up repeatedly.
    /// </summary>
    internal static readonly string FullTypeName = typeof(UserId).FullName!;

    /// <summary>
    /// The GUID value of the UserId.
    /// </summary>
    public Guid Value { get; }

    /// <summary>
    /// By default, system serializes <see cref="UserId"/> as <see cref="Guid"/> string representation.
    /// Use this flag to serialize <see cref="UserId"/> as <see cref="long"/> value.
    /// </summary>
    public static bool SerializeAsInt64 { get; set; } = false;

    /// <summary>
    /// Constructor.
    /// </summary>
    public UserId(Guid value)
    {
        Value = value;
    }

    /// <summary>
    /// Converts a UserId into its string representation.
    /// </summary>
    public static explicit operator string(UserId id)
    {
        return id.ToString();
    }

    /// <summary>
    /// Parses a string representation of a UserId into an instance of UserId.
    /// </summary>
    public static UserId Parse(string s)
    {
        return Parse(s, default);
    }

    /// <summary>
    /// Parses a string representation of a UserId into an instance of UserId.
    /// </summary>
    public static UserId Parse(string s, IFormatProvider provider)
    {
        // A null or empty input also ends here, so it throws FormatException rather than
        // ArgumentNullException.
        return TryParse(s, provider, out var result)
            ? result
            : throw new FormatException("Invalid format of UserId. Input string must by parsable as GUID or integer value.");
    }

    /// <summary>
    /// Tries to parse a string representation of a UserId into an instance of UserId.
    /// </summary>
    public static bool TryParse([NotNullWhen(true)] string? s, IFormatProvider provider, [MaybeNullWhen(false)] out UserId result)
    {
        // Null and empty input fail without reaching the GUID and integer parsers.
        if (string.IsNullOrEmpty(s))
        {
            result = Empty;
            return false;
        }

        return TryParse(s.AsSpan(), provider, out result);
    }

    /// <summary>
    /// Tries to parse a string representation of a UserId into an instance of UserId.
    /// </summary>
    public static bool TryParse([NotNullWhen(true)] string? s, out UserId result)
    {
        return TryParse(s, default, out result);
    }

    /// <inheritdoc cref="TryParse(string, out UserId)"/>
    public static bool TryParse(ReadOnlySpan<char> s, out UserId result)
    {
        return TryParse(s, default, out result);
    }

    /// <inheritdoc cref="TryParse(string, IFormatProvider, out UserId)"/>
    public static bool TryParse(ReadOnlySpan<char> s, IFormatProvider? provider, out UserId result)
    {
        // GUID text is tried first, then integer text. Example: "42" becomes
        // 0000002a-0000-0000-0000-000000000000, and "0" becomes Empty, which counts as not
        // authenticated.
        if (Guid.TryParse(s, provider, out Guid guid))
        {
            result = new UserId(guid);
            return true;
        }
        else if (long.TryParse(s, provider, out var longValue))
        {
            result = new UserId(longValue.ToGuid());
            return true;
        }

        result = Empty;
        return false;
    }

    internal static UserId FromLong(long id) => new UserId(id.ToGuid());

    /// <summary>
    /// Identity is the GUID alone, so an id parsed from "42" equals one parsed from its GUID form.
    /// </summary>
    public override int GetHashCode() => Value.GetHashCode();

    public static bool operator ==(UserId a, UserId b) => a.Equals(b);

    public static bool operator !=(UserId a, UserId b) => !(a == b);

    /// <summary>
    /// Always the GUID form, even for ids created from integers; 42 prints as
    /// 0000002a-0000-0000-0000-000000000000.
    /// </summary>
    public override string ToString() => Value.ToString();

    public override bool Equals(object? obj)
    {
        if (obj == null)
        {
            return false;
        }

        if (obj is UserId)
        {
            return Equals((UserId)obj);
        }

        return false;
    }

    public bool Equals(UserId other)
    {
        return Value.Equals(other.Value);
    }

    /// <summary>
    /// Create a new UserId.
    /// </summary>
    public static UserId New() => new(Guid.NewGuid());

    /// <summary>
    /// Follows GUID order, not integer order: the id for 4294967296 sorts before the one for 1.
    /// </summary>
    public int CompareTo(UserId other) => Value.CompareTo(other.Value);

    /// <summary>
    /// The format string goes to Guid.ToString, so only GUID format specifiers apply.
    /// </summary>
    public string ToString(string format, IFormatProvider formatProvider) => Value.ToString(format, formatProvider);

    /// <summary>
    /// Converts a <see cref="UserId"/> into a <see cref="Guid"/>.
    /// </summary>
    public static explicit operator Guid(UserId id) => id.Value;

    /// <summary>
    /// Converts a <see cref="Guid"/> into an <see cref="UserId"/>.
    /// </summary>
    public static explicit operator UserId(Guid value) => new UserId(value);

    internal class UserIdSystemTextJsonConverter : System.Text.Json.Serialization.JsonConverter<UserId>
    {
        public override UserId Read(ref System.Text.Json.Utf8JsonReader reader, Type typeToConvert, System.Text.Json.JsonSerializerOptions options)
        {
            // With the flag set, the token must be a JSON number. Otherwise it must be a string
            // holding GUID or integer text, and GetString throws on a number token.
            return SerializeAsInt64 ? UserId.FromLong(reader.GetInt64()) : UserId.Parse(reader.GetString()!);
        }

        public override void Write(System.Text.Json.Utf8JsonWriter writer, UserId value, System.Text.Json.JsonSerializerOptions options)
        {
            if (SerializeAsInt64)
            {
                // Throws OverflowException for any GUID with a nonzero byte among its last eight,
                // which random ids from New() almost always have.
                writer.WriteNumberValue(value.Value.ToInt64());
            }
            else
            {
                writer.WriteStringValue(value.Value);
            }
        }
    }

    internal class UserIdTypeConverter : TypeConverter
    {
        #region TypeConverter overrides

        /// <summary>
        /// The base handles any other source type.
        /// </summary>
        public override bool CanConvertFrom(ITypeDescriptorContext? context, Type sourceType)
        {
            // We can convert from a string, a GUID or an integer
            return sourceType == typeof(Guid)
                || sourceType == typeof(string)
                || sourceType == typeof(int)
                || sourceType == typeof(long)
                || base.CanConvertFrom(context, sourceType);
        }

        public override object? ConvertFrom(ITypeDescriptorContext? context, System.Globalization.CultureInfo? culture, object value)
        {
            if (value is Guid guid)
            {
                // Assume a GUID
                return new UserId(guid);
            }

            // A string that does not parse falls through to the base, which throws
            // NotSupportedException.
            if (value is string s
                && !string.IsNullOrEmpty(s)
                && UserId.TryParse(s, out var id))
            {
                // Assume a string
                return id;
            }

            if (value is int n)
            {
                // Assume an int
                return new UserId(n.ToGuid());
            }

            if (value is long l)
            {
                // Assume a long
                return new UserId(l.ToGuid());
            }

            return base.ConvertFrom(context, culture, value);
        }

        /// <summary>
        /// Only long is offered as an integer target, not int.
        /// </summary>
        public override bool CanConvertTo(ITypeDescriptorContext? context, Type? sourceType)
        {
            // We can convert to a string, a GUID or a long
            return sourceType == typeof(Guid)
                || sourceType == typeof(string)
                || sourceType == typeof(long)
                || base.CanConvertTo(context, sourceType);
        }

        public override object? ConvertTo(ITypeDescriptorContext? context, System.Globalization.CultureInfo? culture, object? value, Type destinationType)
        {
            if (value is UserId id)
            {
                if (destinationType == typeof(Guid))
                {
                    return id.Value;
                }

                if (destinationType == typeof(string))
                {
                    return id.Value.ToString();
                }

                if (destinationType == typeof(long))
                {
                    // Throws OverflowException for GUIDs that were not built from an integer.
                    return id.Value.ToInt64();
                }
            }

            return base.ConvertTo(context, culture, value, destinationType);
        }
        #endregion
    }
}
