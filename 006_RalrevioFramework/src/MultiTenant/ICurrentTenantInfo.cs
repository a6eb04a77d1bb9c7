namespace Ralrevio.Framework.Multitenant;

/// <summary>
/// Data about the current tenant.
/// </summary>
public interface ICurrentTenantInfo
{
    /// <summary>
    /// Tenant ID.
    /// </summary>
    TenantId TenantId { get; set; }
}
