/*
 * Registers four role policies, each bound to the caller's authentication scheme and checking the
 * user_role claim, so that each higher role also passes every lower policy.
 */
using Microsoft.AspNetCore.Authorization;

namespace Ralrevio.Esw.Base.Extensions
{
    /// <summary>
    /// Extensions methods for <see cref="AuthorizationOptions"/>.
    /// </summary>
    public static class AuthorizationOptionsExtensions
    {
        /// <summary>
        /// Add default role authorization policies.
        /// </summary>
        /// <param name="options"><see cref="AuthorizationOptions"/>.</param>
        /// <param name="scheme">Scheme name.</param>
        public static void AddRoleAuthPolicies(this AuthorizationOptions options, string scheme)
        {
            // Owner is the narrowest policy: a user whose only claim is Admin fails it.
            options.AddPolicy("Owner", policy =>
            {
                policy.AuthenticationSchemes.Add(scheme);
                policy.RequireClaim("user_role", "Owner");
            });

            options.AddPolicy("Admin", policy =>
            {
                policy.AuthenticationSchemes.Add(scheme);
                // RequireClaim passes when any one of the listed values matches, so Owner also
                // satisfies Admin.
                policy.RequireClaim("user_role", "Admin", "Owner");
            });

            options.AddPolicy("Contributor", policy =>
            {
                policy.AuthenticationSchemes.Add(scheme);
                policy.RequireClaim("user_role", "Admin", "Owner", "Contributor");
            });

            options.AddPolicy("Guest", policy =>
            {
                policy.AuthenticationSchemes.Add(scheme);
                // Guest is the widest policy: any of the four role values passes.
                policy.RequireClaim("user_role", "Admin", "Owner", "Contributor", "Guest");
            });
        }
    }
}
