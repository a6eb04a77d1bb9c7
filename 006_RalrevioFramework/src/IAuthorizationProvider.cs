/*
 * Contract for asking whether a tenant, or a user within a tenant, is authorized.
 */
using Ralrevio.Framework.Identity;
using Ralrevio.Framework.Multitenant;

namespace Ralrevio.Framework;

public interface IAuthorizationProvider
{
    Task<bool> IsTenantAuthorized(TenantId tenantId, CancellationToken cancellationToken = default);
    Task<bool> IsUserAuthorized(TenantId tenantId, UserId userId, CancellationToken cancellationToken = default);

    /// <summary>
    /// The nested fallback completes synchronously with true for every tenant and user, and never
    /// reads its arguments or the cancellation token.
    /// </summary>
    internal class Default : IAuthorizationProvider
    {
        public Task<bool> IsTenantAuthorized(TenantId tenantId, CancellationToken cancellationToken = default) => Task.FromResult(true);
        public Task<bool> IsUserAuthorized(TenantId tenantId, UserId userId, CancellationToken cancellationToken = default) => Task.FromResult(true);
    }
}
