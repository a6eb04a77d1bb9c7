/*
 * Wraps IHttpClientFactory for calls to other services. Most public methods resolve a base URL by
 * service and path name through service discovery, extend it with a resource key, extra path
 * segments or query parameters, then GET or POST and deserialize the JSON response. A client comes
 * from one of three places: CreateHttpClient, which uses the named client or one authorized from
 * the current HTTP context and adds the context's ApplicationType header; a caller-supplied token;
 * or a JWT minted from caller-supplied claims and secret. Every method creates its own client and
 * disposes it when the call ends.
 */
using Flurl;
using Ralrevio.AspNetCore.Authorization;
using Ralrevio.AspNetCore.Extensions;
using Ralrevio.AspNetCore.Net;
using Ralrevio.AspNetCore.ServiceDiscovery;
using Ralrevio.Esw.Base.Extensinos;
using Ralrevio.Esw.Base.Extensions;
using Ralrevio.Utils;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.Options;
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Security.Claims;
using System.Text;
using System.Text.Json;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Providers
{
    /// <summary>
    /// Simplifies GETting data from other resources using Http clients.
    /// </summary>
    public class HttpResourceProvider : IHttpResourceProvider
    {
        private readonly IHttpClientFactory _httpClientFactory;
        private readonly IHttpContextAccessor _httpContextAccessor;

        private readonly IServiceDiscoveryProvider _serviceDiscoveryProvider;

        /// <summary>
        /// Http client name.
        /// </summary>
        public string ClientName { get; set; } = Options.DefaultName;

        /// <summary>
        /// Creates new instance of <see cref="HttpResourceProvider"/>.
        /// </summary>
        /// <param name="httpClientFactory">Http client factory.</param>
        /// <param name="httpContextAccessor">Provides access to the current <see cref="HttpContext" /></param>
        /// <param name="serviceDiscoveryProvider">Service discovery provider.</param>
        public HttpResourceProvider(
            IHttpClientFactory httpClientFactory,
            IHttpContextAccessor httpContextAccessor,
            IServiceDiscoveryProvider serviceDiscoveryProvider)
        {
            _httpClientFactory = Check.NotNull(httpClientFactory, nameof(httpClientFactory));
            _httpContextAccessor = Check.NotNull(httpContextAccessor, nameof(httpContextAccessor));
            _serviceDiscoveryProvider = Check.NotNull(serviceDiscoveryProvider, nameof(serviceDiscoveryProvider));
        }

        /// <inheritdoc />
        public async Task<TResponse> GetResourceAsync<TResponse>(string url)
        {
            using (var client = CreateHttpClient())
            {
                // Two awaits are chained: the first yields the response stream, the second the
                // deserialized object.
                return await (await client.GetStreamAndCheckResponseAsync(url)).DeserializeCaseInsensitiveAsync<TResponse>();
            }
        }

        /// <inheritdoc />
        public async Task<T> GetResourceAsync<T>(string serviceName, string servicePathName, object resourceKey)
        {
            // resourceKey becomes a trailing path segment, e.g. a discovered path ending in /items
            // with key 42 gives /items/42.
            string url = GetUrlFromServiceDiscovery(serviceName, servicePathName, resourceKey);
            return await GetResourceAsync<T>(url);
        }

        /// <inheritdoc />
        public async Task<T> GetResourceWithCustomTokenAsync<T>(string serviceName, string servicePathName, object resourceKey, string jwtToken)
        {
            var url = GetUrlFromServiceDiscovery(serviceName, servicePathName, resourceKey);
            // This always calls CreateClient(ClientName) and never the context-authorized client,
            // even when ClientName is empty; only the caller's token is used for authorization.
            using (var client = CreateHttpClientWithJWTToken(jwtToken))
            {
                return await (await client.GetStreamAndCheckResponseAsync(url)).DeserializeCaseInsensitiveAsync<T>();
            }
        }

        /// <inheritdoc />
        public async Task<T> GetResourceAsync<T>(string serviceName, string servicePathName, IEnumerable<string> urlSegments = null)
        {
            // Null is passed for both key and query, so only urlSegments extend the discovered
            // path.
            string url = GetUrlFromServiceDiscovery(serviceName, servicePathName, null, null, urlSegments);
            return await GetResourceAsync<T>(url);
        }

        /// <inheritdoc/>
        public async Task<TResponse> GetResourceAsync<TResponse>(
            string serviceName,
            string servicePathName,
            IEnumerable<Claim> claims,
            string secretKey,
            object resourceKey)
        {
            // An empty header set lets the shared helper run with no extra headers.
            return await GetResourceWithClaimsAndHeaders<TResponse>(serviceName, servicePathName, claims, new HeaderDictionary(), secretKey, resourceKey);
        }

        /// <inheritdoc/>
        public async Task<TResponse> GetResourceWithCustomHeadersAsync<TResponse>(
            string serviceName,
            string servicePathName,
            IEnumerable<Claim> claims,
            IHeaderDictionary customHeaders,
            string secretKey,
            object resourceKey)
        {
            return await GetResourceWithClaimsAndHeaders<TResponse>(serviceName, servicePathName, claims, customHeaders, secretKey, resourceKey);
        }

        private async Task<TResponse> GetResourceWithClaimsAndHeaders<TResponse>(
            string serviceName,
            string servicePathName,
            IEnumerable<Claim> claims,
            IHeaderDictionary customHeaders,
            string secretKey,
            object resourceKey)
        {
            // This path uses the factory's default client regardless of ClientName and copies no
            // ApplicationType header from the context; the only extra headers are those in
            // customHeaders.
            string url = GetUrlFromServiceDiscovery(serviceName, servicePathName, resourceKey);
            using HttpClient client = _httpClientFactory.CreateClient();
            // The token is minted from the caller's claims and secret, not from the current user,
            // and is set on this client's default headers only.
            client.DefaultRequestHeaders.Authorization = CreateAuthorizationHeader(claims, secretKey);
            client.AddCustomHeadersFromDictionary(customHeaders);
            return await (await client.GetStreamAndCheckResponseAsync(url)).DeserializeCaseInsensitiveAsync<TResponse>();
        }

        /// <inheritdoc />
        public async Task<TResponse> GetResourceAsync<TResponse>(string serviceName, string servicePathName, IEnumerable<Claim> claims, string secretKey)
        {
            // A null resourceKey means the request goes to the discovered path alone.
            return await GetResourceAsync<TResponse>(serviceName, servicePathName, claims, secretKey, null);
        }

        /// <inheritdoc />
        public async Task<T> GetResourceAsync<T>(string serviceName, string servicePathName, Dictionary<string, string> queryParams)
        {
            string url = GetUrlFromServiceDiscovery(serviceName, servicePathName, null, queryParams);
            return await GetResourceAsync<T>(url);
        }

        /// <inheritdoc />
        public async Task<HttpResourceProviderResult<TResponse>> GetResourceWithStatusCodeAsync<TResponse>(string url)
        {
            // Unlike the other GET methods, this one never checks the status itself: the status
            // code is always returned, and Result stays default(TResponse) unless the response is
            // a success.
            using (var client = CreateHttpClient())
            {
                var response = await client.GetAsync(url);

                var result = new HttpResourceProviderResult<TResponse>(response.StatusCode);

                if (response.IsSuccessStatusCode)
                {
                    // The body is read only on a 2xx status, so error bodies are never
                    // deserialized into TResponse.
                    result.Result = await (await response.Content.ReadAsStreamAsync()).DeserializeCaseInsensitiveAsync<TResponse>();
                }

                return result;
            }
        }

        /// <inheritdoc />
        public async Task<HttpResourceProviderResult<T>> GetResourceWithStatusCodeAsync<T>(
            string serviceName,
            string servicePathName,
            object resourceKey)
        {
            string url = GetUrlFromServiceDiscovery(serviceName, servicePathName, resourceKey);
            return await GetResourceWithStatusCodeAsync<T>(url);
        }

        /// <inheritdoc/>
        public async Task<TResponse> PostResourceAsync<TRequestBody, TResponse>(
            string serviceName,
            string servicePathName,
            TRequestBody requestBody)
        {
            // A null resourceKey means the body is posted to the discovered path unchanged.
            var url = GetUrlFromServiceDiscovery(serviceName, servicePathName, null);
            return await PostResourceAsync<TRequestBody, TResponse>(url, requestBody);
        }

        /// <inheritdoc/>
        public async Task<TResponse> PostResourceAsync<TRequestBody, TResponse>(
            string url,
            TRequestBody requestBody)
        {
            using (var client = CreateHttpClient())
            {
                // The request body is serialized with System.Text.Json default options and sent as
                // UTF-8 application/json.
                var jsonBody = new StringContent(JsonSerializer.Serialize(requestBody), Encoding.UTF8, "application/json");
                HttpResponseMessage response = await client.PostAsync(url, jsonBody).ConfigureAwait(false);
                // The status is checked before the body is read, so the body is only deserialized
                // after this check.
                response.ThrowIfNotSuccessStatusCode();

                // The response stream is disposed when the method returns.
                using var responseStream = await response.Content.ReadAsStreamAsync().ConfigureAwait(false);
                return await responseStream.DeserializeCaseInsensitiveAsync<TResponse>();
            }
        }

        /// <summary>
        /// Returns Http client with <see cref="AuthenticationHeaderValue"/> containing authorization header and all the API Http headers.
        /// </summary>
        /// <returns>Returns <see cref="HttpClient"/> instance.</returns>
        protected internal HttpClient CreateHttpClient()
        {
            // An empty or null ClientName selects the context-authorized client. ClientName starts
            // as Options.DefaultName, which is an empty string, so that is the default path;
            // setting any name switches to the plain named client.
            var httpClient = (string.IsNullOrEmpty(ClientName)
                ? _httpClientFactory.CreateClientWithAuthorization(_httpContextAccessor)
                : _httpClientFactory.CreateClient(ClientName));

            // ApplicationType is copied from the current context onto every client this method
            // returns.
            httpClient.AddCustomHeadersFromContext(new[] { "ApplicationType" }, _httpContextAccessor);
            return httpClient;
        }

        private HttpClient CreateHttpClientWithJWTToken(string token)
        {
            var httpClient = _httpClientFactory.CreateClient(ClientName);
            httpClient.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("Bearer", token);
            httpClient.AddCustomHeadersFromContext(new[] { "ApplicationType" }, _httpContextAccessor);
            return httpClient;
        }

        /// <inheritdoc />
        public async Task<TResponse> PostResourceAsync<TRequestBody, TResponse>(
            string serviceName,
            string servicePathName,
            TRequestBody requestBody,
            IEnumerable<string> urlSegments)
        {
            // A null key and null query mean only urlSegments extend the path, e.g. segments
            // ["a","b"] on /items give /items/a/b.
            string url = GetUrlFromServiceDiscovery(serviceName, servicePathName, null, null, urlSegments);
            return await PostResourceAsync<TRequestBody, TResponse>(url, requestBody);
        }

        private AuthenticationHeaderValue CreateAuthorizationHeader(IEnumerable<Claim> claims, string secretKey)
        {
            return new AuthenticationHeaderValue(
                "Bearer",
                JwtAuthorizationHelper.CreateJwtTokenFromClaims(claims, secretKey));
        }

        private string GetUrlFromServiceDiscovery(string serviceName, string servicePathName,
            object resourceKey, Dictionary<string, string> queryParams = null, IEnumerable<string> urlSegments = null)
        {
            // Pieces are added in a fixed order: the discovered path, then the key, then the
            // segments, then the query string.
            Url url = _serviceDiscoveryProvider.GetPath(serviceName, servicePathName);
            if (resourceKey != null)
            {
                // With fullyEncode false, reserved characters such as '/' stay unencoded, so a key
                // like "a/b" adds two path segments rather than one.
                url = url.AppendPathSegment(resourceKey, false);
            }

            if (urlSegments != null)
            {
                // The result is not reassigned; the Url instance itself is extended by this call.
                url.AppendPathSegments(urlSegments);
            }
            if (queryParams != null)
            {
                // Entries with null values are dropped, e.g. {status: "open", page: null} on
                // /orders gives /orders?status=open.
                url = url.SetQueryParams(queryParams, NullValueHandling.Ignore);
            }

            return url.ToString();
        }
    }
}
