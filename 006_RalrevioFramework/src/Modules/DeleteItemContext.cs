/*
 * Carries what one delete operation needs: the entity id, the tenant, the cancellation token and a
 * type-keyed data bag.
 */
using Ralrevio.Framework.Multitenant;

namespace Ralrevio.Framework.Modules;

public class DeleteItemContext<TKey>
{
    public DeleteItemContext(TKey entityId, TenantId tenantId, CancellationToken cancellationToken)
    {
        EntityId = entityId;
        TenantId = tenantId;
        CancellationToken = cancellationToken;
    }

    /// <summary>
    /// Each context gets a fresh bag, so data set during one delete never reaches another.
    /// </summary>
    public ModuleActionContextData Data { get; } = new();

    public TKey EntityId { get; init; }
    public TenantId TenantId { get; init; }
    public CancellationToken CancellationToken { get; init; }
}
