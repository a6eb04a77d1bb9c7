using System.Net.Http;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Help class for Json serialization.
    /// </summary>
    public static class JsonHelper
    {
        /// <summary>Gets settings for Json serialization.</summary>
        public static JsonSerializerSettings Settings { get; } = new JsonSerializerSettings()
        {
            ContractResolver = new CamelCasePropertyNamesContractResolver()
        };

        /// <summary>
        /// Json media type keyword.
        /// </summary>
        public const string MediaType = "application/json";

        /// <summary>
        /// Creates json content.
        /// </summary>
        /// <param name="data">Data for serialization.</param>
        /// <returns>Result content.</returns>
        public static StringContent CreateContent(object data)
        {
            // Property names are written in camelCase by Settings, so RegisterData.FirstName is
            // sent as "firstName".
            return new StringContent(JsonConvert.SerializeObject(data, Settings), Encoding.UTF8, MediaType);
        }

        /// <summary>
        /// Json deserialization.
        /// </summary>
        /// <typeparam name="T">Result type.</typeparam>
        /// <param name="data">Json data.</param>
        public static T Deserialize<T>(string data)
        {
            // A null or empty body yields default(T), which is null for classes. Callers such as
            // RegisterUserAsync must handle the missing Data.
            if (string.IsNullOrEmpty(data))
            {
                return default;
            }

            return JsonConvert.DeserializeObject<T>(data, Settings);
        }
    }
}
