using Newtonsoft.Json;

namespace Ralrevio.Esw.Base.Services.JoinedDataService
{
    /// <summary>
    /// Extensions for <see cref="IJoinedDataService"/>.
    /// </summary>
    public static class JoinedDataExtensions
    {
        /// <summary>
        /// Get value from <see cref="IJoinedDataService.JoinedData.Value"/>.
        /// </summary>
        /// <typeparam name="T">Type of result.</typeparam>
        /// <param name="data">Joined data.</param>
        /// <returns>Returns instance of <typeparamref name="T"/>.</returns>
        /// <remarks>Deserializes a value to object.</remarks>
        public static T GetValue<T>(this IJoinedDataService.JoinedData data)
        {
            // A null or empty Value gives default(T), meaning null for reference types and zero
            // for numbers, instead of a deserializer error.
            return string.IsNullOrEmpty(data.Value) ? default : JsonConvert.DeserializeObject<T>(data.Value);
        }
    }
}
