using Ralrevio.Utils;

namespace Ralrevio.Framework.Multitenant;

/// <summary>
/// Provides access to the current tenant.
/// </summary>
internal sealed class CurrentTenant : ICurrentTenant
{
    /// <summary>
    /// The tenant is read through the accessor on every access, never cached, so it follows the
    /// current async flow.
    /// </summary>
    private readonly ICurrentTenantAccessor _currentTenantAccessor;

    /// <summary>
    /// Creates a new instance of the <see cref="CurrentTenant"/> class.
    /// </summary>
    /// <param name="currentTenantAccessor">The helper used to store the current tenant.</param>
    public CurrentTenant(ICurrentTenantAccessor currentTenantAccessor)
    {
        _currentTenantAccessor = Check.NotNull(currentTenantAccessor, nameof(currentTenantAccessor));
    }

    /// <inheritdoc />
    public TenantId TenantId => _currentTenantAccessor.CurrentTenant.TenantId;

    /// <inheritdoc />
    public bool IsEmpty => TenantId == TenantId.Empty;
}
