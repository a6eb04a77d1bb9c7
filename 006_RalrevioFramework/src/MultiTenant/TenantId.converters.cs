/*
 * Wraps a Guid as a tenant identifier and connects it to ASP.NET Core model binding and
 * System.Text.Json. The type converter accepts a Guid, a string, an int or a long, and it parses
 * strings with TryParse, which tries a GUID first and then a long mapped through ToGuid. The JSON
 * converter chooses its format from the static SerializeAsInt64 flag. That flag is shared by the
 * whole process, so every read and write uses whichever setting is current.
 */
using System.ComponentModel;
using System.Globalization;
using System.Text.Json;
using System.Text.Json.Serialization;
using Ralrevio.Framework.Extensions;

namespace Ralrevio.Framework.Multitenant;

public readonly partial struct TenantId
{
    /// <summary>
    /// Type full name.
    /// </summary>
    internal static readonly string FullTypeName = typeof(TenantId).FullName!;

    /// <summary>
    /// Empty <see cref="TenantId"/> (all zeros).
    /// </summary>
    public static readonly TenantId Empty = new(Guid.Empty);

    /// <summary>
    /// Value, which identify <see cref="TenantId"/>.
    /// </summary>
    public Guid Value { get; }

    /// <summary>
    /// Initializes a new instance of the <see cref="TenantId"/> struct.
    /// </summary>
    /// <param name="value">Value, which identify <see cref="TenantId"/>.</param>
    public TenantId(Guid value) => Value = value;

    /// <summary>
    /// TypeConverter for <see cref="TenantId"/> to support default ASP.NET Core model binding/MVC parsing.
    /// </summary>
    internal class TenantIdTypeConverter : TypeConverter
    {
        public override bool CanConvertFrom(ITypeDescriptorContext? context, Type sourceType)
            => sourceType == typeof(Guid) ||
            sourceType == typeof(string) ||
            sourceType == typeof(int) ||
            sourceType == typeof(long) ||
            base.CanConvertFrom(context, sourceType);

        /// <summary>
        /// Each supported source type is checked in turn. Anything else, including a string that
        /// fails to parse, goes to the base converter.
        /// </summary>
        public override object? ConvertFrom(ITypeDescriptorContext? context, CultureInfo? culture, object? value)
        {
            if (value is Guid guid)
            {
                return new TenantId(guid);
            }

            // An empty string is excluded here, so it does not become TenantId.Empty; it falls
            // through to the base converter instead.
            if (value is string stringValue &&
                !string.IsNullOrEmpty(stringValue) &&
                TryParse(stringValue, out TenantId stringResult))
            {
                return stringResult;
            }

            // An int is accepted as input, but CanConvertTo lists no int target, so int conversion
            // works in one direction only.
            if (value is int intValue)
            {
                return new TenantId(intValue.ToGuid());
            }

            if (value is long longValue)
            {
                return new TenantId(longValue.ToGuid());
            }

            return base.ConvertFrom(context, culture, value);
        }

        /// <summary>
        /// Lists the same targets that ConvertTo handles: Guid, string and long.
        /// </summary>
        public override bool CanConvertTo(ITypeDescriptorContext? context, Type? sourceType)
            => sourceType == typeof(Guid) ||
            sourceType == typeof(string) ||
            sourceType == typeof(long) ||
            base.CanConvertTo(context, sourceType);

        public override object? ConvertTo(ITypeDescriptorContext? context, CultureInfo? culture, object? value, Type destinationType)
        {
            if (value is TenantId typedValue)
            {
                if (destinationType == typeof(Guid))
                {
                    return typedValue.Value;
                }

                if (destinationType == typeof(string))
                {
                    // Uses Guid's default ToString, which gives the hyphenated GUID form that
                    // TryParse reads back.
                    return typedValue.Value.ToString();
                }

                if (destinationType == typeof(long))
                {
                    return typedValue.Value.ToInt64();
                }
            }

            return base.ConvertTo(context, culture, value, destinationType);
        }
    }

    /// <summary>
    /// JsonConverter for <see cref="TenantId"/> to support System.Text.Json model binding/MVC parsing.
    /// </summary>
    internal class TenantIdSystemTextJsonConverter : JsonConverter<TenantId>
    {
        public override TenantId Read(ref Utf8JsonReader reader, Type typeToConvert, JsonSerializerOptions options)
        {
            // Read and Write both branch on the shared static flag, so JSON written under one
            // setting must be read under the same setting.
            if (SerializeAsInt64)
            {
                return FromLong(reader.GetInt64());
            }

            // A JSON null or an unparsable string makes Parse throw FormatException. A numeric
            // string such as "42" is still accepted through the long fallback in TryParse.
            return TenantId.Parse(reader.GetString()!, null);
        }

        public override void Write(Utf8JsonWriter writer, TenantId value, JsonSerializerOptions options)
        {
            if (SerializeAsInt64)
            {
                // The Guid is narrowed through ToInt64 and written as a JSON number, which Read
                // turns back into a TenantId with FromLong.
                writer.WriteNumberValue(value.Value.ToInt64());
            }
            else
            {
                writer.WriteStringValue(value.Value);
            }
        }
    }
}
