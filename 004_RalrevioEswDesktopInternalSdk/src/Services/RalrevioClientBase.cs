/*
 * Shared base for the HTTP API clients: it holds one HttpClient and an application type, builds a
 * Refit proxy for IApiService over that client with camel-case Newtonsoft JSON, and runs each call
 * through a wrapper that turns a Refit ApiException into a FileCloudException carrying the
 * server's error text and status code. Derived clients pass the application type as an integer on
 * their API calls.
 */
using Azure.Storage.Blobs.Models;
using Ralrevio.Esw.DesktopInternal.Sdk.Exceptions;
using Ralrevio.Esw.DesktopInternal.Sdk.Options;
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;
using Refit;
using System.Net.Http.Headers;
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using System.Net.Http.Json;
using Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Services;

public abstract class RalrevioClientBase
{
    protected readonly HttpClient _httpClient;
    protected readonly WebApplicationType WebApplicationType;

    private static RefitSettings GetNewtonsoftJsonRefitSettings() =>
        new(new NewtonsoftJsonContentSerializer(new JsonSerializerSettings
        {
            ContractResolver = new CamelCasePropertyNamesContractResolver()
        }));

    protected RalrevioClientBase(HttpMessageHandler? httpMessageHandler, RalrevioFileCloudClientOptions options, WebApplicationType webApplicationType)
    {
        // Without a handler the client uses the default one; only this construction path sets
        // BaseAddress, from options.BaseUrl, which must be an absolute URL for the Uri constructor
        // to accept it.
        _httpClient = httpMessageHandler == null
            ? new HttpClient()
            : new HttpClient(httpMessageHandler);
        Check.NotNull(options, nameof(options));
        _httpClient.BaseAddress = new Uri(Check.NotNullOrWhiteSpace(options.BaseUrl, nameof(options.BaseUrl)));
        WebApplicationType = webApplicationType;
    }

    protected RalrevioClientBase(HttpMessageHandler? httpMessageHandler, RalrevioFileCloudClientOptions options)
        : this(httpMessageHandler, options, WebApplicationType.Undefined)
    {
    }

    protected RalrevioClientBase(HttpClient httpClient): this(httpClient, WebApplicationType.Undefined)
    {
    }

    protected RalrevioClientBase(HttpClient httpClient, WebApplicationType webApplicationType)
    {
        // This path sets no BaseAddress, so the supplied client must already point at the API.
        _httpClient = Check.NotNull(httpClient, nameof(httpClient));
        WebApplicationType = webApplicationType;
    }

    /// <summary>
    /// A fresh proxy and settings object are built on each call, all sharing _httpClient.
    /// </summary>
    protected IApiService CreateApiService() => RestService.For<IApiService>(_httpClient, GetNewtonsoftJsonRefitSettings());

    protected static async Task<T> InvokeWithErrorHandling<T>(Func<Task<T>> action)
    {
        try
        {
            return await action.Invoke();
        }
        catch (ApiException apiEx)
        {
            throw CatchApiException(apiEx);
        }
        catch
        {
            throw;
        }
    }

    protected static async Task InvokeWithErrorHandling(Func<Task> action)
    {
        try
        {
            await action.Invoke();
        }
        catch (ApiException apiEx)
        {
            throw CatchApiException(apiEx);
        }
        catch
        {
            throw;
        }
    }

    private static FileCloudException CatchApiException(ApiException ex)
    {
        string exceptionMessage = string.Empty;

        // Validation errors drop field names and join the messages: Errors {Name: [required, too
        // long], Id: [bad]} gives "required;too long; bad".
        if (ex is ValidationApiException { Content: not null } validationException)
        {
            var errors = validationException.Content.Errors;
            exceptionMessage = string.Join("; ", errors.Select(e => string.Join(";", e.Value)));
        }
        else
        {
            // Otherwise the raw response body is used, which may be null or empty.
            exceptionMessage = ex.Content;
        }

        // The final text reads "<exception message>; <details>", and the status code plus the
        // original exception travel with the new exception.
        exceptionMessage = $"{ex.Message}; {exceptionMessage}";

        return new FileCloudException(exceptionMessage, ex.StatusCode, ex);
    }
}
