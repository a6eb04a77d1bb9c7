using System.Threading;

namespace Ralrevio.Framework.Multitenant;

/// <summary>
/// Implementation of the <see cref="ICurrentTenantAccessor"/> interface.
/// </summary>
/// <remarks>
/// Current tenant is persisted in <see cref="AsyncLocal{T}"/> which works across HTTP requests and .NET async/await calls.
/// </remarks>
internal sealed class AsyncLocalCurrentTenantAccessor : ICurrentTenantAccessor
{
    /// <summary>
    /// The field is static, so all instances share one slot. Its value follows the async flow, not
    /// the instance.
    /// </summary>
    private static readonly AsyncLocal<CurrentTenantHolder> _current = new();

    /// <inheritdoc />
    public ICurrentTenantInfo CurrentTenant
    {
        get
        {
            return _current.Value?.CurrentTenant ?? CurrentTenantInfo.Empty;
        }
        set
        {
            // Clearing the shared holder makes the old tenant empty for every flow that still
            // holds it.
            var holder = _current.Value;
            if (holder != null)
            {
                // Clear current value.
                holder.CurrentTenant = CurrentTenantInfo.Empty;
            }

            // Assigning null only clears, so the getter then returns Empty.
            if (value != null)
            {
                // A new holder per assignment means flows that copied the previous holder are not
                // handed the new tenant.
                _current.Value = new CurrentTenantHolder { CurrentTenant = value };
            }
        }
    }

    private sealed class CurrentTenantHolder
    {
        public ICurrentTenantInfo CurrentTenant = CurrentTenantInfo.Empty;
    }
}
