// Stand-in for the product's sign-in service: a plain header scheme. The request's "X-User-Id"
// header (a GUID or a number) becomes the user id claim; no header means an anonymous request.
using System.Security.Claims;
using System.Text.Encodings.Web;
using Microsoft.AspNetCore.Authentication;
using Microsoft.Extensions.Options;
using Ralrevio.Framework.Identity;

namespace Ralrevio.Framework.Example;

public sealed class HeaderAuthenticationHandler(
    IOptionsMonitor<AuthenticationSchemeOptions> options,
    ILoggerFactory logger,
    UrlEncoder encoder,
    IOptions<CurrentUserOptions> userOptions)
    : AuthenticationHandler<AuthenticationSchemeOptions>(options, logger, encoder)
{
    public const string SchemeName = "Header";
    public const string UserIdHeader = "X-User-Id";
    public const string UserNameHeader = "X-User-Name";

    /// <summary>
    /// There are three outcomes. An absent or empty header gives NoResult, leaving the request
    /// anonymous. A value that UserId.TryParse rejects fails authentication. Otherwise the raw
    /// header string, not the parsed value, becomes the user id claim, and the name claim falls
    /// back to it: X-User-Id: 42 with no name header gives two claims of 42. Claim types come from
    /// CurrentUserOptions, so they follow whatever those options configure.
    /// </summary>
    protected override Task<AuthenticateResult> HandleAuthenticateAsync()
    {
        string? userId = Request.Headers[UserIdHeader];
        if (string.IsNullOrEmpty(userId))
        {
            return Task.FromResult(AuthenticateResult.NoResult());
        }

        if (!UserId.TryParse(userId, out _))
        {
            return Task.FromResult(AuthenticateResult.Fail($"'{UserIdHeader}' is not a user id."));
        }

        Claim[] claims =
        [
            new(userOptions.Value.UserIdClaimType, userId),
            new(userOptions.Value.UserNameClaimType, Request.Headers[UserNameHeader].FirstOrDefault() ?? userId),
        ];
        var principal = new ClaimsPrincipal(new ClaimsIdentity(claims, SchemeName));
        return Task.FromResult(AuthenticateResult.Success(new AuthenticationTicket(principal, SchemeName)));
    }
}
