using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using System.Web;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Extensions on <see cref="HttpClient"/> class.
    /// </summary>
    public static class HttpClientExtensions
    {
        /// <summary>
        /// Performs GET request on API.
        /// </summary>
        /// <typeparam name="TResult">Type of response data.</typeparam>
        /// <param name="client">Http client instance.</param>
        /// <param name="requestUri">Request URI.</param>
        /// <param name="data">Request data.</param>
        /// <returns>Instance of <see cref="ApiResult{T}"/> class.</returns>
        public static async Task<ApiResult<TResult>> GetAsync<TResult>(this HttpClient client, Uri requestUri, object data)
        {
            // Data properties become query parameters; with no usable properties, the URI is left
            // as given.
            requestUri = CreateGetUri(requestUri, data);
            // The whole body is buffered before the response is handled, and the response is
            // disposed once the result is built.
            using (HttpResponseMessage response = await client.GetAsync(requestUri, HttpCompletionOption.ResponseContentRead))
            {
                return await CreateApiResult<TResult>(response);
            }
        }

        /// <summary>
        /// Performs POST request on API.
        /// </summary>
        /// <typeparam name="TResult">Type of response data.</typeparam>
        /// <param name="client">Http client instance.</param>
        /// <param name="requestUri">Request URI.</param>
        /// <param name="data">Request data.</param>
        /// <returns>Instance of <see cref="ApiResult{T}"/> class.</returns>
        public static async Task<ApiResult<TResult>> PostAsync<TResult>(this HttpClient client, Uri requestUri, object data)
        {
            using (HttpResponseMessage response = await client.PostAsync(requestUri, JsonHelper.CreateContent(data)))
            {
                return await CreateApiResult<TResult>(response);
            }
        }

        private static async Task<ApiResult<TResult>> CreateApiResult<TResult>(HttpResponseMessage response)
        {
            string strData = await response.Content.ReadAsStringAsync();
            // 409 Conflict is also deserialized into Data, so callers must check StatusCode and
            // not rely on Data alone.
            if (response.IsSuccessStatusCode || response.StatusCode == HttpStatusCode.Conflict)
            {
                return new ApiResult<TResult>(response.StatusCode, JsonHelper.Deserialize<TResult>(strData));
            }

            // For other failures a body holding a JSON list of errors fills Errors; any other body
            // is discarded and Errors stays null.
            return new ApiResult<TResult>(response.StatusCode, DeserializeErrors(strData));
        }

        private static List<ApiError> DeserializeErrors(string strData)
        {
            try
            {
                return JsonHelper.Deserialize<List<ApiError>>(strData);
            }
            catch (Newtonsoft.Json.JsonException)
            {
                return null;
            }
        }

        private static Uri CreateGetUri(Uri baseUri, Object data)
        {
            string query = CreateQueryString(data);
            if (!String.IsNullOrEmpty(query))
            {
                // "&" is used when the base URI already has a query. For example "/items?page=2"
                // with Name "a b" gives "/items?page=2&Name=a%20b".
                string separator = (baseUri.IsAbsoluteUri ? String.IsNullOrEmpty(baseUri.Query) : !baseUri.ToString().Contains("?")) ? "?" : "&";
                return new Uri(baseUri.ToString() + separator + query, UriKind.RelativeOrAbsolute);
            }
            return baseUri;
        }

        private static String CreateQueryString(Object data)
        {
            // Null data adds no query at all, and the base URI is returned as is.
            if (data == null)
            {
                return null;
            }
            var builder = new StringBuilder();
            // Public properties are read through TypeDescriptor, so anonymous objects work as
            // query data.
            foreach (PropertyDescriptor p in TypeDescriptor.GetProperties(data))
            {
                // Array-typed properties are left out of the query.
                if (!p.PropertyType.IsArray)
                {
                    var value = p.GetValue(data);
                    // Null values are omitted rather than sent as empty parameters.
                    if (value != null)
                    {
                        if (builder.Length > 0)
                        {
                            builder.Append("&");
                        }
                        // Only the value is escaped; the property name is used as written. Values
                        // use ToString() under the current culture.
                        builder.AppendFormat("{0}={1}", p.Name, Uri.EscapeDataString(value.ToString()));
                    }
                }
            }

            // Returning null when nothing was written keeps CreateGetUri from appending a bare
            // "?".
            if (builder.Length == 0)
            {
                return null;
            }
            return builder.ToString();
        }
    }
}
