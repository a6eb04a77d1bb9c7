// Stand-in for the product's identity (sign-in) server, which can't be had here. It lets part 007's
// code run: OpenID discovery (issuer = its own base address, empty key set), connect/token with the
// password, client_credentials and refresh_token grants (unsigned JWT access tokens with exp),
// connect/userinfo, the account API (register, confirmation / reset / set password e-mails, kept in
// an in-memory outbox), and a bearer-protected sample API for ServiceApiClient.
// All state is in memory; users, tokens and answers come from the requests it has received.
using System.Collections.Concurrent;
using System.Net;
using System.Security.Cryptography;
using System.Text;
using System.Text.Json;

namespace IdentityServerStub;

public static class IdentityServerApp
{
    private const int TokenLifetimeSeconds = 3600;

    private sealed class User
    {
        public long Id { get; init; }
        public string Email { get; init; } = "";
        public string? FirstName { get; init; }
        public string? LastName { get; init; }
        public string Password { get; init; } = "";
        public bool EmailConfirmed { get; set; }
        public string? ConfirmationCode { get; set; }
    }

    private sealed record Grant(string ClientId, string Scope, User? User, DateTime ExpiresUtc);

    private sealed record Mail(string To, string Subject, string Link);

    public sealed record RegisterRequest(string? Email, string? FirstName, string? LastName, string? Password,
        string? ConfirmPassword, string? ReturnUrl, bool LicenceTermsConsent);

    /// <summary>Builds the stand-in; <paramref name="url"/> overrides "--urls" (default http://127.0.0.1:5700).</summary>
    public static WebApplication Build(string[] args, string? url = null)
    {
        var builder = WebApplication.CreateBuilder(new WebApplicationOptions { Args = args, ContentRootPath = AppContext.BaseDirectory });
        builder.WebHost.UseUrls(url ?? builder.Configuration["urls"] ?? "http://127.0.0.1:5700");
        builder.Logging.SetMinimumLevel(LogLevel.Warning);
        var app = builder.Build();

        var users = new ConcurrentDictionary<string, User>(StringComparer.OrdinalIgnoreCase);
        long lastUserId = 0;
        var accessTokens = new ConcurrentDictionary<string, Grant>();
        var refreshTokens = new ConcurrentDictionary<string, Grant>();
        var outbox = new ConcurrentQueue<Mail>();
        var attempts = new ConcurrentDictionary<string, int>();

        static string BaseAddress(HttpRequest r) => $"{r.Scheme}://{r.Host}{r.PathBase}";
        static string NewCode() => Convert.ToHexString(RandomNumberGenerator.GetBytes(16)).ToLowerInvariant();
        static IResult Errors(int status, string code, string message) =>
            Results.Json(new[] { new { code, message } }, statusCode: status);
        static IResult OAuthError(string error) => Results.Json(new { error }, statusCode: 400);

        User? FindUser(string? userId) =>
            string.IsNullOrWhiteSpace(userId) ? null
            : long.TryParse(userId, out var id) ? users.Values.FirstOrDefault(u => u.Id == id)
            : users.TryGetValue(userId, out var user) ? user : null;

        Grant? Bearer(HttpRequest r)
        {
            var header = r.Headers.Authorization.ToString();
            return header.StartsWith("Bearer ", StringComparison.OrdinalIgnoreCase)
                && accessTokens.TryGetValue(header[7..].Trim(), out var grant)
                && grant.ExpiresUtc > DateTime.UtcNow ? grant : null;
        }

        // Discovery.
        app.MapGet("/.well-known/openid-configuration", (HttpRequest r) =>
        {
            var issuer = BaseAddress(r);
            return Results.Json(new Dictionary<string, object>
            {
                ["issuer"] = issuer,
                ["jwks_uri"] = issuer + "/.well-known/openid-configuration/jwks",
                ["token_endpoint"] = issuer + "/connect/token",
                ["userinfo_endpoint"] = issuer + "/connect/userinfo",
                ["grant_types_supported"] = new[] { "password", "client_credentials", "refresh_token" },
                ["scopes_supported"] = new[] { "openid", "profile", "email", "offline_access" },
            });
        });
        // The key set is always empty, so a client has no key to check token signatures with; an
        // OpenID Connect provider normally publishes the public keys its tokens are signed with
        // here.
        app.MapGet("/.well-known/openid-configuration/jwks", () => Results.Json(new { keys = Array.Empty<object>() }));

        // Token endpoint.
        app.MapPost("/connect/token", async (HttpRequest r) =>
        {
            var form = await r.ReadFormAsync();
            string? clientId = form["client_id"], clientSecret = form["client_secret"];
            var auth = r.Headers.Authorization.ToString();
            if (auth.StartsWith("Basic ", StringComparison.OrdinalIgnoreCase))
            {
                var pair = Encoding.UTF8.GetString(Convert.FromBase64String(auth[6..].Trim())).Split(':', 2);
                clientId = WebUtility.UrlDecode(pair[0]);
                clientSecret = pair.Length > 1 ? WebUtility.UrlDecode(pair[1]) : null;
            }
            if (string.IsNullOrWhiteSpace(clientId))
            {
                return OAuthError("invalid_client");
            }

            var scope = string.IsNullOrWhiteSpace(form["scope"]) ? "openid profile email" : form["scope"].ToString();
            string? refreshToken = null;
            User? user = null;
            switch (form["grant_type"].ToString())
            {
                case "password":
                    if (!users.TryGetValue(form["username"].ToString(), out user) || user.Password != form["password"])
                    {
                        return OAuthError("invalid_grant");
                    }
                    if (scope.Split(' ').Contains("offline_access"))
                    {
                        refreshToken = NewCode();
                        refreshTokens[refreshToken] = new Grant(clientId, scope, user, DateTime.MaxValue);
                    }
                    break;
                case "client_credentials":
                    // The client secret only has to be non-empty; its value is never compared with
                    // anything, whereas the OAuth 2.0 client_credentials grant requires the server
                    // to authenticate the client.
                    if (string.IsNullOrEmpty(clientSecret))
                    {
                        return OAuthError("invalid_client");
                    }
                    break;
                case "refresh_token":
                    // Refresh (offline) tokens stay valid and may be used again.
                    refreshToken = form["refresh_token"];
                    if (string.IsNullOrEmpty(refreshToken) || !refreshTokens.TryGetValue(refreshToken, out var grant) || grant.ClientId != clientId)
                    {
                        return OAuthError("invalid_grant");
                    }
                    (user, scope) = (grant.User, grant.Scope);
                    break;
                default:
                    return OAuthError("unsupported_grant_type");
            }

            var now = DateTimeOffset.UtcNow;
            var claims = new Dictionary<string, object?>
            {
                ["iss"] = BaseAddress(r),
                ["sub"] = user?.Id.ToString() ?? clientId,
                ["client_id"] = clientId,
                ["scope"] = scope,
                ["iat"] = now.ToUnixTimeSeconds(),
                ["exp"] = now.AddSeconds(TokenLifetimeSeconds).ToUnixTimeSeconds(),
                ["jti"] = NewCode(),
            };
            // The access token is an unsigned JWT: its header says "alg":"none" and it ends in an
            // empty signature part. Other endpoints accept it only by looking it up in
            // accessTokens, not by validating it.
            var accessToken = Base64Url("{\"alg\":\"none\",\"typ\":\"JWT\"}") + "." + Base64Url(JsonSerializer.Serialize(claims)) + ".";
            accessTokens[accessToken] = new Grant(clientId, scope, user, now.AddSeconds(TokenLifetimeSeconds).UtcDateTime);

            var response = new Dictionary<string, object>
            {
                ["access_token"] = accessToken,
                ["token_type"] = "Bearer",
                ["expires_in"] = TokenLifetimeSeconds,
                ["scope"] = scope,
            };
            if (refreshToken != null)
            {
                response["refresh_token"] = refreshToken;
            }
            return Results.Json(response);
        });

        // User info.
        app.MapMethods("/connect/userinfo", new[] { "GET", "POST" }, (HttpRequest r) =>
        {
            var grant = Bearer(r);
            if (grant?.User == null || !grant.Scope.Split(' ').Contains("openid"))
            {
                return Results.Unauthorized();
            }
            var u = grant.User;
            return Results.Json(new Dictionary<string, object?>
            {
                ["sub"] = u.Id.ToString(),
                ["email"] = u.Email,
                ["email_verified"] = u.EmailConfirmed,
                ["given_name"] = u.FirstName,
                ["family_name"] = u.LastName,
                ["name"] = $"{u.FirstName} {u.LastName}".Trim(),
            });
        });

        // Account API.
        app.MapPost("/api/account/Register", (RegisterRequest data) =>
        {
            if (string.IsNullOrWhiteSpace(data.Email) || !data.Email.Contains('@'))
            {
                return Errors(400, "invalid_email", "A valid e-mail is required.");
            }
            if (string.IsNullOrEmpty(data.Password) || data.Password != data.ConfirmPassword)
            {
                return Errors(400, "invalid_password", "The password is empty or differs from its confirmation.");
            }
            if (!data.LicenceTermsConsent)
            {
                return Errors(400, "licence_terms_not_accepted", "The licence terms must be accepted.");
            }
            var user = new User
            {
                Id = Interlocked.Increment(ref lastUserId),
                Email = data.Email.Trim(),
                FirstName = data.FirstName,
                LastName = data.LastName,
                Password = data.Password,
            };
            return users.TryAdd(user.Email, user)
                ? Results.Json(new { userId = user.Id })
                : Results.StatusCode(409);
        });

        app.MapGet("/api/account/SendConfirmationEmail", (HttpRequest r, string? userId, string? returnUrl) =>
        {
            var user = FindUser(userId);
            if (user == null)
            {
                return Errors(404, "user_does_not_exist", "The user does not exist.");
            }
            if (user.EmailConfirmed)
            {
                return Errors(404, "email_already_confirmed", "The e-mail is already confirmed.");
            }
            user.ConfirmationCode = NewCode();
            outbox.Enqueue(new Mail(user.Email, "Confirm your e-mail",
                $"{BaseAddress(r)}/api/account/ConfirmEmail?userId={user.Id}&code={user.ConfirmationCode}&returnUrl={Uri.EscapeDataString(returnUrl ?? "")}"));
            return Results.Ok();
        });

        app.MapGet("/api/account/ConfirmEmail", (string? userId, string? code, string? returnUrl) =>
        {
            var user = FindUser(userId);
            if (user == null || code == null || user.ConfirmationCode != code)
            {
                return Errors(400, "invalid_code", "The confirmation link is not valid.");
            }
            user.EmailConfirmed = true;
            user.ConfirmationCode = null;
            return Results.Json(new { confirmed = user.Email, returnUrl });
        });

        IResult SendPasswordEmail(HttpRequest r, string? userId, string? returnUrl, string subject)
        {
            var user = FindUser(userId);
            if (user == null)
            {
                return Errors(404, "user_does_not_exist", "The user does not exist.");
            }
            if (!user.EmailConfirmed)
            {
                return Errors(404, "email_not_confirmed", "The e-mail is not confirmed.");
            }
            outbox.Enqueue(new Mail(user.Email, subject,
                $"{BaseAddress(r)}/account/SetPassword?userId={user.Id}&code={NewCode()}&returnUrl={Uri.EscapeDataString(returnUrl ?? "")}"));
            return Results.Ok();
        }

        app.MapGet("/api/account/SendResetPasswordEmail", (HttpRequest r, string? userId, string? returnUrl) =>
            SendPasswordEmail(r, userId, returnUrl, "Reset your password"));
        app.MapGet("/api/account/SendSetPasswordEmail", (HttpRequest r, string? userId, string? returnUrl) =>
            SendPasswordEmail(r, userId, returnUrl, "Set your password"));

        // The e-mails "sent" to one address, newest last.
        app.MapGet("/stub/mails", (string to) => Results.Json(outbox.Where(m => string.Equals(m.To, to, StringComparison.OrdinalIgnoreCase))));

        // Sample service API.
        app.MapGet("/api/sample/whoami", (HttpRequest r) =>
        {
            var grant = Bearer(r);
            return grant == null
                ? Results.Unauthorized()
                : Results.Json(new { subject = grant.User?.Id.ToString() ?? grant.ClientId, clientId = grant.ClientId, scope = grant.Scope, email = grant.User?.Email });
        });

        // Answers 503 to the first "failures" calls with the same key, then 200 with the count of calls.
        app.MapGet("/api/sample/flaky", (string key, int failures) =>
        {
            var count = attempts.AddOrUpdate(key, 1, (_, c) => c + 1);
            return count <= failures ? Results.StatusCode(503) : Results.Json(new { attempts = count });
        });

        return app;
    }

    private static string Base64Url(string text) =>
        Convert.ToBase64String(Encoding.UTF8.GetBytes(text)).TrimEnd('=').Replace('+', '-').Replace('/', '_');
}
