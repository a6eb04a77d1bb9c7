/*
 * Tests `ServiceApiClient`, `RefreshTokenDelegatingHandler` and the resilient HTTP extensions
 * against the sample API hosted by the shared identity server. Tokens come from two sources. One
 * is a refresh token got by password login with `offline_access`. The other is a
 * client-credentials login. Handcrafted unsigned JWTs serve as stale access tokens so that both
 * refresh paths can be forced. Retry tests rely on the server's `flaky` endpoint, which counts
 * attempts per key.
 */
using System.Net;
using System.Text;
using IdentityModel.Client;

namespace Ralrevio.Identity.Client.Tests;

[Collection(nameof(IdentityServerCollection))]
public class ServiceApiClientTests(IdentityServerFixture server)
{
    /// <summary>
    /// The API sits under the identity server's base address, so one fixture serves both the tokens
    /// and the API.
    /// </summary>
    private Uri ApiUri => new(server.BaseUri, "api/sample/");

    /// <summary>
    /// Uses a linear retry of 2 attempts, 50 ms apart, so failing calls finish quickly.
    /// </summary>
    private ApiClientSettings Settings() => new()
    {
        IdentityServerUri = server.BaseUri.ToString(),
        ApiBaseUri = ApiUri.ToString(),
        ResiliencyPolicy = ResiliencyPolicies.WaitAndRetryLinear(2, TimeSpan.FromMilliseconds(50))
    };

    /// <summary>
    /// Requests the `offline_access` scope so the token response contains a refresh token. It also
    /// returns the token endpoint that the handler tests need.
    /// </summary>
    private async Task<(string TokenEndpoint, string OfflineToken)> LoginOfflineAsync(string email, string password)
    {
        using var http = new HttpClient();
        var disco = await http.GetDiscoveryDocumentAsync(server.BaseUri.ToString());
        var token = await http.RequestPasswordTokenAsync(new PasswordTokenRequest
        {
            Address = disco.TokenEndpoint, ClientId = "test-app", UserName = email, Password = password, Scope = "openid offline_access"
        });
        return (disco.TokenEndpoint, token.RefreshToken);
    }

    /// <summary>
    /// Builds an unsigned token with header `{"alg":"none"}` and a payload of only `exp`. Each part
    /// is base64url-encoded: padding is trimmed and `+`/`/` become `-`/`_`. The trailing dot leaves
    /// the signature empty. Only the expiry is meaningful to the client; the server will not accept
    /// the token.
    /// </summary>
    private static string Jwt(DateTimeOffset expires) =>
        string.Join(".", new[] { "{\"alg\":\"none\"}", $"{{\"exp\":{expires.ToUnixTimeSeconds()}}}" }
            .Select(s => Convert.ToBase64String(Encoding.UTF8.GetBytes(s)).TrimEnd('=').Replace('+', '-').Replace('/', '_'))) + ".";

    [Fact]
    public async Task ServiceApiClient_WithOfflineToken_CallsApiAsTheUser()
    {
        var (email, password, userId) = await server.RegisterUserAsync();
        var settings = Settings();
        settings.ClientId = "test-app";
        settings.OfflineToken = (await LoginOfflineAsync(email, password)).OfflineToken;
        var client = new ServiceApiClient(settings);
        var refreshed = new TaskCompletionSource<TokenRefreshedEventArgs>();
        // `TrySetResult` ignores later events, so a second refresh can't throw.
        client.TokenRefreshed += (_, e) => refreshed.TrySetResult(e);

        using var api = await client.CreateHttpClientAsync();
        var me = await api.GetAsync<Dictionary<string, string>>(new Uri(api.BaseAddress, "whoami"), null);

        Assert.Equal(HttpStatusCode.OK, me.StatusCode);
        Assert.Equal(userId.ToString(), me.Data["subject"]);
        // The event must fire with a non-empty access token. The timeout makes a missing event
        // fail the test instead of hanging it.
        Assert.False(string.IsNullOrEmpty((await refreshed.Task.WaitAsync(TimeSpan.FromSeconds(10))).AccessToken));
    }

    [Fact] // refused token -> refresh and resend once; expired token -> refresh before sending; bad refresh token -> 401
    public async Task RefreshTokenHandler_RefreshesOn401AndExpiry_ReturnsUnauthorizedWhenRefreshFails()
    {
        var (email, password, _) = await server.RegisterUserAsync();
        var (tokenEndpoint, offlineToken) = await LoginOfflineAsync(email, password);

        // The first token is not yet expired, so it is sent; the server refuses it, and the
        // handler refreshes and resends once. The second token is already expired, so the handler
        // refreshes before sending.
        foreach (var staleToken in new[] { Jwt(DateTimeOffset.UtcNow.AddHours(1)), Jwt(DateTimeOffset.UtcNow.AddHours(-1)) })
        {
            var handler = new RefreshTokenDelegatingHandler(tokenEndpoint, "test-app", null, offlineToken, staleToken, new HttpClientHandler());
            using var http = new HttpClient(handler);
            var response = await http.GetAsync(new Uri(ApiUri, "whoami"));
            Assert.Equal(HttpStatusCode.OK, response.StatusCode);
            // After either path, the handler holds a new access token.
            Assert.NotEqual(staleToken, handler.AccessToken);
        }

        // A bad refresh token can't be exchanged, so the handler passes the 401 back to the
        // caller.
        var failing = new RefreshTokenDelegatingHandler(tokenEndpoint, "test-app", null, "not-a-refresh-token", Jwt(DateTimeOffset.UtcNow.AddHours(1)), new HttpClientHandler());
        using var failingHttp = new HttpClient(failing);
        Assert.Equal(HttpStatusCode.Unauthorized, (await failingHttp.GetAsync(new Uri(ApiUri, "whoami"))).StatusCode);
    }

    [Fact]
    public async Task ServiceApiClient_WithClientCredentials_GetsOneTokenAndReusesIt()
    {
        var settings = Settings();
        settings.ClientId = "test-service";
        settings.ClientSecret = "secret";
        settings.Scope = "sample.api";
        var client = new ServiceApiClient(settings);
        var renewals = 0;
        client.TokenRefreshed += (_, e) => Interlocked.Increment(ref renewals);

        // Two separate HTTP clients from one `ServiceApiClient` share its token.
        for (var i = 0; i < 2; i++)
        {
            using var api = await client.CreateHttpClientAsync();
            var me = await api.GetAsync<Dictionary<string, string>>(new Uri(api.BaseAddress, "whoami"), null);
            Assert.Equal(HttpStatusCode.OK, me.StatusCode);
            Assert.Equal("test-service", me.Data["subject"]);
            Assert.Equal("sample.api", me.Data["scope"]);
        }
        // Exactly one `TokenRefreshed` event across both calls shows the client-credentials token
        // was fetched once and reused.
        Assert.Equal(1, renewals);
    }

    [Fact] // transient errors are retried up to the retry count
    public async Task ResilientFactory_RetriesTransientErrors_UpToRetryCount()
    {
        using var http = server.Factory.CreateClient();
        // The endpoint fails `failures` times per key. With 2 retries, the third attempt succeeds,
        // so `attempts` is 3.
        var recovering = await http.GetAsync<Dictionary<string, int>>(new Uri(ApiUri, "flaky"), new { key = Guid.NewGuid().ToString(), failures = 2 });
        Assert.Equal(HttpStatusCode.OK, recovering.StatusCode);
        Assert.Equal(3, recovering.Data["attempts"]);

        var key = Guid.NewGuid().ToString();
        // Five failures exceed the 3 attempts allowed, so the last 503 reaches the caller.
        var failing = await http.GetAsync<Dictionary<string, int>>(new Uri(ApiUri, "flaky"), new { key, failures = 5 });
        Assert.Equal(HttpStatusCode.ServiceUnavailable, failing.StatusCode);
        // With zero failures this call succeeds at once. Its count reveals how many attempts the
        // previous call made under the same key.
        var next = await http.GetAsync<Dictionary<string, int>>(new Uri(ApiUri, "flaky"), new { key, failures = 0 });
        Assert.Equal(4, next.Data["attempts"]); // 1 call + 2 retries before
    }

    [Fact]
    public async Task HttpClientExtensions_PostAndGet_ReturnApiResults()
    {
        using var http = server.Factory.CreateClient();
        http.BaseAddress = server.BaseUri;
        var email = $"j{Guid.NewGuid():N}@example.test";

        // `PostAsync` wraps the status code, the deserialized body and any errors in one result.
        var posted = await http.PostAsync<RegisterResult>(new Uri(server.BaseUri, "api/account/Register"),
            new RegisterData { Email = email, Password = "p", ConfirmPassword = "p", LicenceTermsConsent = true });
        // An invalid registration gives 400 with null data and the server's error codes in
        // `Errors`.
        var invalid = await http.PostAsync<RegisterResult>(new Uri(server.BaseUri, "api/account/Register"), new RegisterData { Email = "none" });
        // The URI already has a query string, and the object's values are sent along with it.
        var info = await http.GetAsync<Dictionary<string, string>>(new Uri(server.BaseUri, "api/account/SendConfirmationEmail?returnUrl=x"), new { userId = email });
        // A relative URI resolves against the `BaseAddress` set above.
        var relative = await http.GetAsync<Dictionary<string, string>>(new Uri("api/account/SendConfirmationEmail", UriKind.Relative), new { userId = email });

        Assert.Equal(HttpStatusCode.OK, posted.StatusCode);
        Assert.True(posted.Data.UserId > 0);
        Assert.Equal(HttpStatusCode.BadRequest, invalid.StatusCode);
        Assert.Null(invalid.Data);
        Assert.Equal("invalid_email", Assert.Single(invalid.Errors).Code);
        Assert.Equal(HttpStatusCode.OK, info.StatusCode);
        Assert.Equal(HttpStatusCode.OK, relative.StatusCode);
    }
}
