/*
 * Scoped view of the current claims principal. Names, emails and roles come from the accessor's
 * claims, the id comes from the id provider, and the claim types for name and email come from
 * options.
 */
using System.Security.Claims;
using Microsoft.Extensions.Options;

namespace Ralrevio.Framework.Identity;

public class CurrentUser : ICurrentUser
{
    /// <summary>
    /// This shared empty array is returned when there is no principal or it has no claims, so no
    /// new array is built on each call.
    /// </summary>
    private static readonly Claim[] _emptyClaims = [];

    private readonly ICurrentUserAccessor _userAccessor;
    private readonly CurrentUserOptions _options;
    private readonly ICurrentUserIdProvider _idProvider;

    public CurrentUser(ICurrentUserAccessor userAccessor, IOptions<CurrentUserOptions> options, ICurrentUserIdProvider idProvider)
    {
        _userAccessor = userAccessor;
        _options = options.Value;
        _idProvider = idProvider;
    }

    /// <summary>
    /// Each read calls the provider again. A missing or unparsable id gives Empty, so the user
    /// counts as unauthenticated.
    /// </summary>
    public virtual bool IsAuthenticated => Id != UserId.Empty;
    public virtual UserId Id => _idProvider.Create();
    public virtual string UserName => this.FindClaimValue(_options.UserNameClaimType) ?? String.Empty;
    public virtual string Email => this.FindClaimValue(_options.UserEmailClaimType) ?? String.Empty;
    /// <summary>
    /// Roles removes duplicates with a case-sensitive comparison, but IsInRole ignores case. With
    /// claims Admin and admin, both appear in Roles, and IsInRole("ADMIN") returns true.
    /// </summary>
    public virtual IReadOnlyList<string> Roles => FindClaims(ClaimTypes.Role).Select(c => c.Value).Distinct().ToArray();
    public virtual bool IsInRole(string roleName) => FindClaims(ClaimTypes.Role).Any(c => c.Value.Equals(roleName, StringComparison.OrdinalIgnoreCase));

    public virtual Claim FindClaim(string claimType)
    {
        return _userAccessor.CurrentUser?.Claims?.FirstOrDefault(c => c.Type == claimType);
    }

    public virtual IReadOnlyList<Claim> FindClaims(string claimType)
    {
        return _userAccessor.CurrentUser?.Claims?.Where(c => c.Type == claimType).ToArray() ?? _emptyClaims;
    }

    public virtual IReadOnlyList<Claim> GetAllClaims()
    {
        return _userAccessor.CurrentUser?.Claims?.ToArray() ?? _emptyClaims;
    }
}
