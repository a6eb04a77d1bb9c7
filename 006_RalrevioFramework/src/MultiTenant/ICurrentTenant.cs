namespace Ralrevio.Framework.Multitenant;

/// <summary>
/// This interface is used to get current tenant in an applicable service (business logic).
/// </summary>
public interface ICurrentTenant
{
    /// <summary>
    /// Current tenant.
    /// </summary>
    TenantId TenantId { get; }

    /// <summary>
    /// Is current tenant empty (non initialized)?
    /// </summary>
    bool IsEmpty { get; }
}
