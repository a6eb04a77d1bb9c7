// Example start of part 007: runs the identity client against the identity server whose URL is given on
// the command line (the stand-in: dotnet run --project stubs/IdentityServer -- --urls http://127.0.0.1:5700).
// Usage: dotnet run --project examples/IdentityClient -- http://127.0.0.1:5700/
using IdentityModel.Client;
using Ralrevio.Identity.Client;

var server = new Uri(args.Length > 0 ? args[0].TrimEnd('/') + "/" : "http://127.0.0.1:5700/");
var apiUri = new Uri(server, "api/sample/");

// Resilient HttpClient factory with a short linear retry policy.
var policy = ResiliencyPolicies.WaitAndRetryLinear(3, TimeSpan.FromMilliseconds(200));
var factory = policy.CreateFactory();
var identity = new IdentityClient("example-app", server, factory);

// Register a user (and once more: a duplicate).
var email = $"user{Guid.NewGuid():N}@example.test";
const string password = "Secret.123";
var newUser = new RegisterData
{
    Email = email, FirstName = "Jana", LastName = "Nováková",
    Password = password, ConfirmPassword = password, LicenceTermsConsent = true
};
var registered = await identity.RegisterUserAsync(newUser);
Console.WriteLine($"register {email}: {registered.StatusCode} {registered.Data.State}, user id {registered.Data.UserId}");
var again = await identity.RegisterUserAsync(newUser);
Console.WriteLine($"register again: {again.StatusCode} {again.Data.State}");

// User info with a password login.
var info = await identity.GetUserInfoAsync(email, password);
Console.WriteLine($"user info: {(info.IsError ? info.Error : string.Join(", ", info.Claims.Select(c => $"{c.Type}={c.Value}")))}");
var wrong = await identity.GetUserInfoAsync(email, "wrong password");
Console.WriteLine($"wrong password: IsError={wrong.IsError} {wrong.Error}");

// Confirmation e-mail; the user follows the link from the stand-in's outbox.
var confirm = await identity.SendConfirmationEmail(email, "https://app.example.test/welcome");
Console.WriteLine($"confirmation e-mail: {confirm.Data}");
using (var http = factory.CreateClient())
{
    // JSON GET helper returning ApiResult.
    var mails = await http.GetAsync<List<Dictionary<string, string>>>(new Uri(server, "stub/mails"), new { to = email });
    var link = mails.Data.Last()["link"];
    Console.WriteLine($"GET stub/mails: {mails.StatusCode}, {mails.Data.Count} mail(s); following {link}");
    var followed = await http.GetAsync(link);
    Console.WriteLine($"confirmation link: {(int)followed.StatusCode}");
}
var confirmAgain = await identity.SendConfirmationEmail(registered.Data.UserId);
Console.WriteLine($"confirmation e-mail again: {confirmAgain.Data}");

// Reset / set password e-mails.
Console.WriteLine($"reset password e-mail: {(await identity.SendResetPasswordEmail(email)).Data}");
Console.WriteLine($"set password e-mail: {(await identity.SendSetPasswordEmail(registered.Data.UserId)).Data}");
Console.WriteLine($"reset password e-mail, unknown user: {(await identity.SendResetPasswordEmail("nobody@example.test")).Data}");

// An offline token, as a desktop program gets it at sign-in (password grant with offline_access).
string offlineToken, tokenEndpoint;
using (var http = factory.CreateClient())
{
    var disco = await http.GetDiscoveryDocumentAsync(server.ToString());
    tokenEndpoint = disco.TokenEndpoint;
    var token = await http.RequestPasswordTokenAsync(new PasswordTokenRequest
    {
        Address = tokenEndpoint, ClientId = "example-app", UserName = email, Password = password,
        Scope = "openid profile email offline_access"
    });
    offlineToken = token.RefreshToken;
}

// ServiceApiClient: authenticated calls with the offline token (refresh-token flow).
var offlineClient = new ServiceApiClient(new ApiClientSettings
{
    ClientId = "example-app", OfflineToken = offlineToken, IdentityServerUri = server.ToString(),
    ApiBaseUri = apiUri.ToString(), ResiliencyPolicy = policy
});
offlineClient.TokenRefreshed += (_, e) => Console.WriteLine($"token refreshed, expires in {e.ExpiresIn} s");
using (var api = await offlineClient.CreateHttpClientAsync())
{
    var me = await api.GetAsync<Dictionary<string, string>>(new Uri(api.BaseAddress, "whoami"), null);
    Console.WriteLine($"whoami with offline token: {me.StatusCode} subject={me.Data?["subject"]} email={me.Data?["email"]}");
}

// Refresh-token handler: an access token the server does not accept gets 401, the handler
// refreshes with the refresh token and sends the request once more.
var unknownToken = Base64Url("{\"alg\":\"none\"}") + "." + Base64Url($"{{\"exp\":{DateTimeOffset.UtcNow.AddHours(1).ToUnixTimeSeconds()}}}") + ".";
var refreshHandler = new RefreshTokenDelegatingHandler(tokenEndpoint, "example-app", null, offlineToken, unknownToken, new HttpClientHandler());
refreshHandler.TokenRefreshed += (_, e) => Console.WriteLine("token refreshed after 401");
using (var http = new HttpClient(refreshHandler))
{
    var response = await http.GetAsync(new Uri(apiUri, "whoami"));
    Console.WriteLine($"whoami with a refused token: {(int)response.StatusCode}");
}

// Client-credentials access-token handler through ServiceApiClient.
var serviceClient = new ServiceApiClient(new ApiClientSettings
{
    ClientId = "example-service", ClientSecret = "example-secret", Scope = "sample.api",
    IdentityServerUri = server.ToString(), ApiBaseUri = apiUri.ToString(), ResiliencyPolicy = policy
});
var renewals = 0;
serviceClient.TokenRefreshed += (_, e) => renewals++;
for (var call = 1; call <= 2; call++)
{
    using var api = await serviceClient.CreateHttpClientAsync();
    var me = await api.GetAsync<Dictionary<string, string>>(new Uri(api.BaseAddress, "whoami"), null);
    Console.WriteLine($"whoami #{call} with client credentials: {me.StatusCode} subject={me.Data?["subject"]} scope={me.Data?["scope"]}, tokens issued so far {renewals}");
}

// Retry policy on transient errors: the sample API answers 503 twice, then 200.
using (var http = factory.CreateClient())
{
    var flaky = await http.GetAsync<Dictionary<string, int>>(new Uri(apiUri, "flaky"), new { key = Guid.NewGuid().ToString("N"), failures = 2 });
    Console.WriteLine($"flaky API: {flaky.StatusCode} after {flaky.Data["attempts"]} attempts");
}

// JSON POST helper (the register call above) and GET helper with a query from an object.
using (var http = factory.CreateClient())
{
    var posted = await http.PostAsync<Dictionary<string, object>>(new Uri(server, "api/account/Register"), new RegisterData { Email = "not-an-email" });
    Console.WriteLine($"POST invalid registration: {posted.StatusCode}, errors: {string.Join(", ", posted.Errors?.Select(e => e.Code) ?? [])}");
}

static string Base64Url(string text) =>
    Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(text)).TrimEnd('=').Replace('+', '-').Replace('/', '_');
