using System.Net;
using Ralrevio.AspNetCore.Exceptions;

namespace Ralrevio.AspNetCore.Net;

/// <summary>
/// Calls to other services over <see cref="HttpClient"/>.
/// </summary>
public static class HttpClientExtensions
{
    /// <summary>
    /// GETs <paramref name="url"/> and returns the response body; an unsuccessful status throws
    /// (see <see cref="ThrowIfNotSuccessStatusCode"/>).
    /// </summary>
    public static async Task<Stream> GetStreamAndCheckResponseAsync(this HttpClient client, string url)
    {
        HttpResponseMessage response = await client.GetAsync(url).ConfigureAwait(false);
        response.ThrowIfNotSuccessStatusCode();
        return await response.Content.ReadAsStreamAsync().ConfigureAwait(false);
    }

    /// <summary>
    /// Throws when the status is not successful: 404, 403 and 402 as the matching API exceptions
    /// (so the caller answers with the same status), any other as <see cref="HttpRequestException"/>.
    /// </summary>
    public static void ThrowIfNotSuccessStatusCode(this HttpResponseMessage response)
    {
        if (response.IsSuccessStatusCode)
        {
            return;
        }

        string message = $"{(int)response.StatusCode} {response.ReasonPhrase} from {response.RequestMessage?.RequestUri}";
        throw response.StatusCode switch
        {
            HttpStatusCode.NotFound => new NotFoundException(message),
            HttpStatusCode.Forbidden => new ResourceIsForbiddenException(message),
            HttpStatusCode.PaymentRequired => new PaymentRequiredException(message),
            _ => new HttpRequestException(message, null, response.StatusCode),
        };
    }
}
