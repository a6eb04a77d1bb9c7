using Ralrevio.Esw.Base.Services;
using Microsoft.AspNetCore.Http;
using System.Collections.Generic;
using System.Security.Claims;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Providers
{
    /// <summary>
    /// Interface defining a provider of resources from http calls.
    /// </summary>
    public interface IHttpResourceProvider
    {
        /// <summary>
        /// Property that stores client name.
        /// </summary>
        string ClientName { get; set; }

        /// <summary>
        /// Get Resource from Uri. Go to URL and return object for response body.
        /// </summary>
        /// <typeparam name="T">Object for response body</typeparam>
        /// <param name="url">Url for creation HttpCall</param>
        /// <returns>Resource that was requested</returns>
        Task<T> GetResourceAsync<T>(string url);

        /// <summary>
        /// Get resource from using <see cref="IRouteService"/> as LINK.
        /// </summary>
        /// <typeparam name="T">Type of resource that is incoming</typeparam>
        /// <param name="serviceName">Name of the service set in configuration of the external service</param>
        /// <param name="servicePathName">Linked to route is this parameter used to separate the routes of resource services</param>
        /// <param name="resourceKey">Resource key with name under which config is saved in IRouteService</param>
        /// <returns>Resource that was requested</returns>
        Task<T> GetResourceAsync<T>(string serviceName, string servicePathName, object resourceKey);

        /// <summary>
        ///  Get resource from using <see cref="IRouteService"/> as LINK with Custom JWT Token uses for S2S communication.
        /// </summary>
        /// <typeparam name="T">Type of resource that is incoming</typeparam>
        /// <param name="serviceName">Name of the service set in configuration of the external service</param>
        /// <param name="servicePathName">Linked to route is this parameter used to separate the routes of resource services</param>
        /// <param name="resourceKey">Resource key with name under which config is saved in IRouteService</param>
        /// <param name="jwtToken">Jwt Token</param>
        /// <returns>Resource that was requested</returns>
        Task<T> GetResourceWithCustomTokenAsync<T>(string serviceName, string servicePathName, object resourceKey, string jwtToken);

        /// <summary>
        /// Get resource from using <see cref="IRouteService"/> as LINK but creates JWT Token from provided parameters <paramref name="claims"/> and <paramref name="secretKey"/>.
        /// </summary>
        /// <typeparam name="T">Type of resource that is incoming</typeparam>
        /// <param name="serviceName">Name of the service set in configuration of the external service</param>
        /// <param name="servicePathName">Linked to route is this parameter used to separate the routes of resource services</param>
        /// <param name="claims">Parameter from where we want to get <paramref name="claims" /> values. Claims like a User id or Password</param>
        /// <param name="secretKey">Parameter is secret key which we use for create JWT Token</param>
        /// <returns>Resource that was requested</returns>
        Task<T> GetResourceAsync<T>(string serviceName, string servicePathName, IEnumerable<Claim> claims, string secretKey);

        /// <summary>
        /// Get resource from using <see cref="IRouteService"/> as LINK but creates JWT Token from provided parameters <paramref name="claims"/> and <paramref name="secretKey"/>.
        /// </summary>
        /// <typeparam name="T">Type of resource that is incoming</typeparam>
        /// <param name="serviceName">Name of the service set in configuration of the external service</param>
        /// <param name="servicePathName">Linked to route is this parameter used to separate the routes of resource services</param>
        /// <param name="claims">Parameter from where we want to get <paramref name="claims"/> values. Claims like a User id or Password</param>
        /// <param name="secretKey">Parameter is secret key which we use for create JWT Token</param>
        /// <param name="resourceKey">Resource key with name under which config is saved in IRouteService</param>
        /// <returns>Resource that was requested</returns>
        Task<T> GetResourceAsync<T>(string serviceName, string servicePathName, IEnumerable<Claim> claims, string secretKey, object resourceKey);

        /// <summary>
        /// Get resource with custom headers from using <see cref="IRouteService"/> as LINK but creates JWT Token from provided parameters <paramref name="claims"/> and <paramref name="secretKey"/>.
        /// </summary>
        /// <typeparam name="TResponse">Type of resource that is incoming.</typeparam>
        /// <param name="serviceName">Name of the service set in configuration of the external service.</param>
        /// <param name="servicePathName">Linked to route is this parameter used to separate the routes of resource services.</param>
        /// <param name="claims">Parameter from where we want to get <paramref name="claims"/> values. Claims like a User id or Password.</param>
        /// <param name="customHeaders">Th custom headers.</param>
        /// <param name="secretKey">Parameter is secret key which we use for create JWT Token.</param>
        /// <param name="resourceKey">Resource key with name under which config is saved in IRouteService.</param>
        /// <returns>Resource that was requested.</returns>
        Task<TResponse> GetResourceWithCustomHeadersAsync<TResponse>(string serviceName, string servicePathName, IEnumerable<Claim> claims, IHeaderDictionary customHeaders, string secretKey, object resourceKey);

        /// <summary>
        /// Get resource from using <see cref="IRouteService"/> as LINK with <paramref name="queryParams"/>.
        /// </summary>
        /// <typeparam name="T">Type of resource that is incoming.</typeparam>
        /// <param name="serviceName">Name of the service set in configuration of the external service.</param>
        /// <param name="servicePathName">Linked to route is this parameter used to separate the routes of resource services.</param>
        /// <param name="queryParams">QueryParams</param>
        /// <returns>Resource that was requested</returns>
        Task<T> GetResourceAsync<T>(string serviceName, string servicePathName, Dictionary<string, string> queryParams);

        /// <summary>
        /// Get resource from using <see cref="IRouteService"/> as LINK with list of path <paramref name="urlSegments"/> added.
        /// </summary>
        /// <typeparam name="T">Type of resource that is incoming.</typeparam>
        /// <param name="serviceName">Name of the service set in configuration of the external service.</param>
        /// <param name="servicePathName">Linked to route is this parameter used to separate the routes of resource services.</param>
        /// <param name="urlSegments">Collection of path segments to be added to url.</param>
        Task<T> GetResourceAsync<T>(string serviceName, string servicePathName, IEnumerable<string> urlSegments = null);

        /// <summary>
        /// Get Resource from Uri. Go to URL and return <see cref="Microsoft.AspNetCore.Http.StatusCodes"/>.
        /// </summary>
        /// <typeparam name="TResponse">Object for response body</typeparam>
        /// <param name="url">Url for creation HttpCall.</param>
        /// <returns>Resource with status code.</returns>
        Task<HttpResourceProviderResult<TResponse>> GetResourceWithStatusCodeAsync<TResponse>(string url);

        /// <summary>
        /// Get resource from using <see cref="IRouteService"/> as LINK.
        /// </summary>
        /// <typeparam name="T">Type of resource that is incoming.</typeparam>
        /// <param name="serviceName">Name of the service set in configuration of the external service.</param>
        /// <param name="servicePathName">Linked to route is this parameter used to separate the routes of resource services.</param>
        /// <param name="resourceKey">Resource key with name under which config is saved in IRouteService.</param>
        /// <returns><see cref="Microsoft.AspNetCore.Http.StatusCodes"/> value that was requested.</returns>
        Task<HttpResourceProviderResult<T>> GetResourceWithStatusCodeAsync<T>(string serviceName, string servicePathName, object resourceKey);

        /// <summary>
        /// Posts data to Uri and returns response.
        /// </summary>
        /// <typeparam name="TRequestBody">Body model</typeparam>
        /// <typeparam name="TResponse">Response model</typeparam>
        /// <param name="url">Url for creation HttpCall.</param>
        /// <param name="requestBody">Object for request body.</param>
        /// <returns>Response that was posted.</returns>
        Task<TResponse> PostResourceAsync<TRequestBody, TResponse>(string url, TRequestBody requestBody);

        /// <summary>
        /// Posts data to external service and returns response.
        /// </summary>
        /// <typeparam name="TRequestBody">Body model</typeparam>
        /// <typeparam name="TResponse">Response model</typeparam>
        /// <param name="serviceName">Name of the service set in configuration of the external service.</param>
        /// <param name="servicePathName">Linked to route is this parameter used to separate the routes of resource services.</param>
        /// <param name="requestBody">Object for request body.</param>
        /// <returns>Response that was requested.</returns>
        Task<TResponse> PostResourceAsync<TRequestBody, TResponse>(string serviceName, string servicePathName, TRequestBody requestBody);

        /// <summary>
        /// Posts data to external service and returns response.
        /// </summary>
        /// <typeparam name="TRequestBody">Body model</typeparam>
        /// <typeparam name="TResponse">Response model</typeparam>
        /// <param name="serviceName">Name of the service set in configuration of the external service.</param>
        /// <param name="servicePathName">Linked to route is this parameter used to separate the routes of resource services.</param>
        /// <param name="requestBody">Object for request body.</param>
        /// <param name="urlSegments">Collection of path segments to be added to url.</param>
        /// <returns>Response that was requested.</returns>
        Task<TResponse> PostResourceAsync<TRequestBody, TResponse>(string serviceName, string servicePathName, TRequestBody requestBody, IEnumerable<string> urlSegments);
    }
}
