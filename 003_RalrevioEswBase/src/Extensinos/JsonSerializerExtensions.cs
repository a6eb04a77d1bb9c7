using System.IO;
using System.Text.Json;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Extensinos
{
    /// <summary>
    /// Extensions methods for <see cref="JsonSerializer"/>.
    /// </summary>

    public static class JsonSerializerExtensions
    {
        /// <summary>
        /// Created once and shared by all calls.
        /// </summary>
        private static readonly JsonSerializerOptions _caseInsensitiveOptions = new JsonSerializerOptions
        {
            PropertyNameCaseInsensitive = true,
        };

        /// <summary>
        /// Deserailizes JSON object case-insensitively.
        /// </summary>
        /// <typeparam name="T">Target object type.</typeparam>
        /// <param name="stream">Source JSON string.</param>
        /// <returns>Deserialized object.</returns>
        public static async Task<T> DeserializeCaseInsensitiveAsync<T>(this Stream stream)
            => await JsonSerializer.DeserializeAsync<T>(stream, _caseInsensitiveOptions);
    }
}
