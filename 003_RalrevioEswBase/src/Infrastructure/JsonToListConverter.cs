/*
 * Converts between a JSON array string and a List of T, using Newtonsoft.Json in both directions.
 */
using System.Collections.Generic;
using Ralrevio.KORM.Converter;
using Newtonsoft.Json;

namespace Ralrevio.Esw.Base.Infrastructure
{
    /// <summary>
    /// Converts json string to list.
    /// </summary>
    public class JsonToListConverter<T> : IConverter
    {
        /// <inheritdoc />
        public object Convert(object value)
        {
            // A non-string value throws InvalidCastException here.
            var stringValue = (string)value;

            // Null or empty input gives an empty list rather than null.
            return string.IsNullOrEmpty(stringValue)
                ? new List<T>()
                : JsonConvert.DeserializeObject<List<T>>(stringValue);
        }

        /// <inheritdoc />
        public object ConvertBack(object value)
        {
            // A null value serializes to the text "null".
            return JsonConvert.SerializeObject(value);
        }
    }
}
