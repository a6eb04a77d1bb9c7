namespace Ralrevio.Framework.Identity;

/// <summary>
/// Options for <see cref="ICurrentUser"/> configuration.
/// </summary>
public class CurrentUserOptions
{
    /// <summary>
    /// Claim used for user Id. Default value is
    /// <c>"http://schemas.xmlsoap.org/ws/2005/05/identity/claims/sid"</c>.
    /// </summary>
    public string UserIdClaimType { get; set; } = "http://schemas.xmlsoap.org/ws/2005/05/identity/claims/sid";

    /// <summary>
    /// Claim used for user name. Default value is
    /// <c>"http://schemas.xmlsoap.org/ws/2005/05/identity/claims/name"</c>.
    /// </summary>
    public string UserNameClaimType { get; set; } = "http://schemas.xmlsoap.org/ws/2005/05/identity/claims/name";

    /// <summary>
    /// Claim used for user email address. Default value is
    /// <c>"http://schemas.xmlsoap.org/ws/2005/05/identity/claims/emailaddress"</c>.
    /// </summary>
    public string UserEmailClaimType { get; set; } = "http://schemas.xmlsoap.org/ws/2005/05/identity/claims/emailaddress";
}
