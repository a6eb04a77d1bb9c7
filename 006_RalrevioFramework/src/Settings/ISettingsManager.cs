/*
 * Declares typed get, set and delete of settings at four scopes: tenant and user together, user
 * alone, tenant alone, and global. No method takes a setting name, so the generic type T plus the
 * scope's identifiers is all a caller gives to pick a value.
 */
using Ralrevio.Framework.Identity;
using Ralrevio.Framework.Multitenant;
using System.Threading;
using System.Threading.Tasks;

namespace Ralrevio.Framework.Settings;
public interface ISettingsManager
{
    /// <summary>
    /// Both identifiers are passed, so a value at this scope is picked by tenant and user together.
    /// </summary>
    Task<T> GetForTenantUser<T>(TenantId tenantId, UserId userId, CancellationToken cancellationToken = default);
    Task SetForTenantUser<T>(TenantId tenantId, UserId userId, T value, CancellationToken cancellationToken = default);
    Task DeleteForTenantUser<T>(TenantId tenantId, UserId userId, CancellationToken cancellationToken = default);

    Task<T> GetForUser<T>(UserId userId, CancellationToken cancellationToken = default);
    Task SetForUser<T>(UserId userId, T value, CancellationToken cancellationToken = default);
    Task DeleteForUser<T>(UserId userId, CancellationToken cancellationToken = default);

    Task<T> GetForTenant<T>(TenantId tenantId, CancellationToken cancellationToken = default);
    Task SetForTenant<T>(TenantId tenantId, T value, CancellationToken cancellationToken = default);
    Task DeleteForTenant<T>(TenantId tenantId, CancellationToken cancellationToken = default);

    /// <summary>
    /// The global scope takes no identifier, so T alone picks the value.
    /// </summary>
    Task<T> GetGlobal<T>(CancellationToken cancellationToken = default);
    Task SetGlobal<T>(T value, CancellationToken cancellationToken = default);
    Task DeleteGlobal<T>(CancellationToken cancellationToken = default);
}
