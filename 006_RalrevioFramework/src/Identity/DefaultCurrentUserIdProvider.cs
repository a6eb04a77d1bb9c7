using Microsoft.Extensions.Options;

namespace Ralrevio.Framework.Identity;

/// <summary>
/// Provider of user Id used by <see cref="CurrentUser"/> default implementation.
/// For extracting user Id from claims is used claim defined in <see cref="CurrentUserOptions.UserIdClaimType"/>.
/// Default value is <c>"http://schemas.xmlsoap.org/ws/2005/05/identity/claims/sid"</c>.
/// </summary>
internal class DefaultCurrentUserIdProvider : ICurrentUserIdProvider
{
    private readonly ICurrentUserAccessor _userAccessor;
    private readonly CurrentUserOptions _options;

    public DefaultCurrentUserIdProvider(ICurrentUserAccessor userAccessor, IOptions<CurrentUserOptions> options)
    {
        _userAccessor = userAccessor;
        _options = options.Value;
    }

    /// <summary>
    /// Only the first claim of the configured type is used. A missing claim, or a value that is
    /// neither a GUID nor an integer, yields UserId.Empty rather than an exception. The TryParse
    /// result can be ignored because it leaves Empty on failure.
    /// </summary>
    public UserId Create()
    {
        UserId.TryParse(_userAccessor.CurrentUser?.Claims?
            .FirstOrDefault(c => c.Type == _options.UserIdClaimType)?.Value, out UserId userId);

        return userId;
    }
}
