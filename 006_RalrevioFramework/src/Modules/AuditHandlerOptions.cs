using System.Security.Claims;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Options to configure audit extension.
/// </summary>
public class AuditHandlerOptions
{
    /// <summary>
    /// Name of the claim to be used to set the <see cref="IAuditedEntity.LastModifiedBy"/> or
    /// <see cref="IAuditedEntity.CreatedBy"/> properties.
    /// Default value is <c>http://schemas.xmlsoap.org/ws/2005/05/identity/claims/sid</c>.
    /// </summary>
    public string ModifiedByClaimType { get; set; } = ClaimTypes.Sid;
}
