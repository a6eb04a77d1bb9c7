/*
 * Source of the claims principal for the current caller, which may be null.
 */
using System.Security.Claims;

namespace Ralrevio.Framework.Identity;

public interface ICurrentUserAccessor
{
    ClaimsPrincipal? CurrentUser { get; }
}
