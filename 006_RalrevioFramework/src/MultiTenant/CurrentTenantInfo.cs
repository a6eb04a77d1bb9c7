namespace Ralrevio.Framework.Multitenant;

/// <summary>
/// Holds information about the current tenant.
/// </summary>
internal sealed class CurrentTenantInfo : ICurrentTenantInfo
{
    /// <summary>
    /// Private, so instances come only from Create or Empty.
    /// </summary>
    private CurrentTenantInfo(TenantId tenantId)
    {
        this.TenantId = tenantId;
    }

    /// <summary>
    /// Creates a <see cref="CurrentTenantInfo"/> object.
    /// </summary>
    /// <param name="tenantId">Sets <see cref="TenantId"/> property value.</param>
    /// <returns>The new created <see cref="CurrentTenantInfo"/> object.</returns>
    public static CurrentTenantInfo Create(TenantId tenantId)
    {
        // Every empty id maps to a fresh Empty instance.
        return tenantId != TenantId.Empty ? new CurrentTenantInfo(tenantId) : Empty;
    }

    /// <summary>
    /// Gets an empty CurrentTenantInfo object with <see cref="TenantId"/> = <see cref="TenantId.Empty"/>.
    /// </summary>
    public static CurrentTenantInfo Empty => new CurrentTenantInfo(TenantId.Empty);

    /// <inheritdoc />
    public TenantId TenantId { get; set; }
}
