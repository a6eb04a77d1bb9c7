using System.Net.Http.Headers;
using Microsoft.AspNetCore.Http;

namespace Ralrevio.AspNetCore.Extensions;

/// <summary>
/// Creating clients for calls to other services.
/// </summary>
public static class HttpClientFactoryExtensions
{
    /// <summary>
    /// Creates the default client carrying the current request's Authorization header, so the
    /// called service sees the same user.
    /// </summary>
    public static HttpClient CreateClientWithAuthorization(this IHttpClientFactory factory, IHttpContextAccessor httpContextAccessor)
    {
        HttpClient client = factory.CreateClient();
        string? authorization = httpContextAccessor.HttpContext?.Request.Headers.Authorization;
        if (AuthenticationHeaderValue.TryParse(authorization, out AuthenticationHeaderValue? header))
        {
            client.DefaultRequestHeaders.Authorization = header;
        }

        return client;
    }
}
