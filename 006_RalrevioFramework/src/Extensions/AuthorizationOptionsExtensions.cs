using Microsoft.AspNetCore.Authorization;

namespace Ralrevio.Framework.Extensions;

public static class AuthorizationOptionsExtensions
{
    /// <summary>
    /// Make all endpoints of your application to require authorization based on provided schemes.
    /// </summary>
    /// <param name="options"><see cref="AuthorizationOptions"/>.</param>
    /// <param name="force">Is <c>true</c> existing <see cref="AuthorizationOptions.FallbackPolicy"/> will be overriden.</param>
    public static AuthorizationOptions AuthorizeAllEndpointsByDefault(this AuthorizationOptions options, bool force = false)
    {
        // The name must match a registered authentication scheme, or evaluating the fallback
        // policy fails.
        return options.AuthorizeAllEndpointsByDefault(["OAuthAuthorization"], force);
    }

    /// <summary>
    /// Make all endpoints of your application to require authorization based on provided schemes.
    /// </summary>
    /// <param name="options"><see cref="AuthorizationOptions"/>.</param>
    /// <param name="schemes">Authorization schemes.</param>
    /// <param name="force">Is <c>true</c> existing <see cref="AuthorizationOptions.FallbackPolicy"/> will be overriden.</param>
    public static AuthorizationOptions AuthorizeAllEndpointsByDefault(this AuthorizationOptions options, string[] schemes, bool force = false)
    {
        // Without force, an existing fallback policy is kept, so earlier setup wins. The fallback
        // only covers endpoints that carry no authorization metadata of their own, so
        // [AllowAnonymous] and explicit policies still apply.
        if (options.FallbackPolicy is null || force)
        {
            // Starts with no policy schemes; the given schemes are the only ones added.
            options.FallbackPolicy = new AuthorizationPolicyBuilder(Array.Empty<string>())
                .AddAuthenticationSchemes(schemes)
                .RequireAuthenticatedUser()
                .Build();
        }

        return options;
    }
}
