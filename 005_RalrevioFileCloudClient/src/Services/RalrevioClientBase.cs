using Ralrevio.FileCloud.Client.Exceptions;
using Ralrevio.FileCloud.Client.Interfaces;
using Ralrevio.FileCloud.Client.Options;
using Ralrevio.Utils;
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;
using Refit;

namespace Ralrevio.FileCloud.Client.Services
{
    /// <summary>
    /// Base class for client services.
    /// </summary>
    public abstract class RalrevioClientBase
    {
        /// <summary>
        /// Http client.
        /// </summary>
        protected readonly HttpClient _httpClient;

        /// <summary>
        /// Property names are sent and read in camelCase, so a property "UserId" goes over the wire
        /// as "userId". A new settings object is built for every service.
        /// </summary>
        private static RefitSettings GetNewtonsoftJsonRefitSettings() => new(new NewtonsoftJsonContentSerializer(
                new JsonSerializerSettings
                {
                    ContractResolver = new CamelCasePropertyNamesContractResolver(),
                }));

        #region Public Constructors

        /// <summary>
        /// Initializes instance of <see cref="RalrevioClientBase"/>.
        /// </summary>
        /// <param name="httpMessageHandler">The HTTP message handler.</param>
        /// <param name="options">The options.</param>
        /// <exception cref="ArgumentNullException">BaseUrl</exception>
        public RalrevioClientBase(HttpMessageHandler? httpMessageHandler, RalrevioFileCloudClientOptions options)
        {
            // The client is created before options is checked, so null options still throws
            // ArgumentNullException from the check below.
            _httpClient = httpMessageHandler is null ? new HttpClient() : new HttpClient(httpMessageHandler);

            Check.NotNull(options, nameof(options));

            // BaseUrl must be non-blank and absolute. Otherwise the Uri constructor throws
            // UriFormatException.
            _httpClient.BaseAddress = new Uri(Check.NotNullOrWhiteSpace(options.BaseUrl, nameof(options.BaseUrl)));
        }

        /// <summary>
        /// Initializes instance of <see cref="RalrevioClientBase"/>.
        /// </summary>
        /// <param name="httpClient">The HTTP client.</param>
        public RalrevioClientBase(
            HttpClient httpClient)
        {
            // No base address is set here. Requests use whatever the given client already carries.
            _httpClient = Check.NotNull(httpClient, nameof(httpClient));
        }

        #endregion Public Constructors

        /// <summary>Creates the API service.</summary>
        /// <returns>Service.</returns>
        protected IApiService CreateApiService() =>
            RestService.For<IApiService>(_httpClient, GetNewtonsoftJsonRefitSettings());

        /// <summary>
        /// Invokes the specified Task and performs error handling (transform <see cref="FileCloudException"/>).
        /// </summary>
        /// <typeparam name="T">Return type.</typeparam>
        /// <param name="action">The action.</param>
        /// <returns>Task result.</returns>
        protected static async Task<T> InvokeWithErrorHandling<T>(Func<Task<T>> action)
        {
            try
            {
                return await action.Invoke();
            }
            catch (ApiException ex)
            {
                throw CatchApiException(ex);
            }
            catch
            {
                // Non-API exceptions are rethrown as they are, keeping their stack trace.
                throw;
            }
        }

        /// <summary>
        /// Invokes the specified Task and performs error handling (transform <see cref="FileCloudException"/>).
        /// </summary>
        /// <param name="action">The action.</param>
        protected static async Task InvokeWithErrorHandling(Func<Task> action)
        {
            try
            {
                await action.Invoke();
            }
            catch (ApiException ex)
            {
                throw CatchApiException(ex);
            }
            catch
            {
                throw;
            }
        }

        private static FileCloudException CatchApiException(ApiException ex)
        {
            string errorResult = string.Empty;
            // For validation problem details, each field's messages are joined with ";" and the
            // fields with "; ". For example, {a:["x","y"], b:["z"]} gives "x;y; z".
            if (ex is ValidationApiException validationException && validationException.Content is not null)
            {
                var errors = validationException.Content.Errors;
                errorResult = string.Join("; ", errors
                    .Select(e => string.Join(";", e.Value)));
            }
            else
            {
                // This is the raw response body, which may be null or empty.
                errorResult = ex.Content;
            }

            // The exception message always comes first, so the text is never empty even when there
            // is no body.
            errorResult = $"{ex.Message}; {errorResult}";

            // The HTTP status code is kept so callers can branch on it, and the Refit exception is
            // kept as the inner exception.
            return new FileCloudException(errorResult, ex.StatusCode, ex);
        }
    }
}
