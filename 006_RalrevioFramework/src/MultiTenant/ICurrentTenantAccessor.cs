namespace Ralrevio.Framework.Multitenant;

/// <summary>
/// This is the actual accessor that is used to control the current tenant.
/// <para>
/// You can change the current tenant then needed.
/// </para>
/// </summary>
public interface ICurrentTenantAccessor
{
    /// <summary>
    /// Gets / sets current tenant.
    /// </summary>
    ICurrentTenantInfo? CurrentTenant { get; set; }
}
