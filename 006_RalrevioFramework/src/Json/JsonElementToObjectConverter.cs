/*
 * Turns any JSON value into plain .NET objects. The converter's Read parses the reader's current
 * value into a JsonDocument and passes its root to GetObject. GetObject walks the tree
 * recursively: objects become dictionaries keyed by property name, arrays become lists, and
 * primitives become strings, decimals, booleans or null. The converter cannot write JSON.
 */
using System.Text.Json;
using System.Text.Json.Serialization;

namespace Ralrevio.Framework.Json;

internal static class JsonElementExtensions
{
    public static object? GetObject(this JsonElement element)
    {
        // For example, {"a":[1,true]} becomes a dictionary whose key "a" holds a list of 1m and
        // true. A repeated property name makes ToDictionary throw, and a number outside decimal's
        // range makes GetDecimal throw.
        return element.ValueKind switch
        {
            // Recursively handle objects
            JsonValueKind.Object => element.EnumerateObject()
                .ToDictionary(x => x.Name, x => GetObject(x.Value)),

            // Recursively handle arrays
            JsonValueKind.Array => element.EnumerateArray()
                .Select(x => GetObject(x))
                .ToList(),

            // Return the raw value for primitives
            JsonValueKind.String => element.GetString(),
            JsonValueKind.Number => element.GetDecimal(),
            JsonValueKind.True or JsonValueKind.False => element.GetBoolean(),
            JsonValueKind.Null => null,

            _ => throw new NotSupportedException(element.ValueKind.ToString())
        };
    }
}

/// <summary>
/// Converts JSON values to plain objects (dictionaries, lists and primitive values).
/// </summary>
/// <remarks>
/// <see href="https://stackoverflow.com/questions/58076226/system-object-initialized-with-system-text-json">source</see>.
/// </remarks>
public class JsonElementToObjectConverter : JsonConverter<object?>
{
    public override object? Read(
        ref Utf8JsonReader reader,
        Type typeToConvert,
        JsonSerializerOptions options)
    {
        using JsonDocument document = JsonDocument.ParseValue(ref reader);
        // Every value is copied into new dictionaries, lists and primitives before the using
        // disposes the document, so the result does not depend on it.
        return document.RootElement.GetObject();
    }

    public override void Write(
        Utf8JsonWriter writer,
        object? value,
        JsonSerializerOptions options)
    {
        // Always throws, so the converter only works for deserialization.
        throw new NotSupportedException();
    }
}
