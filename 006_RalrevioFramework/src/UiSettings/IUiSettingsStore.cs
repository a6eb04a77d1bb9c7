using Ralrevio.Framework.Identity;
using Ralrevio.Framework.Multitenant;
using System.Threading;
using System.Threading.Tasks;

namespace Ralrevio.Framework.UiSettings;

/// <summary>
/// Storage for UI settings.
/// </summary>
public interface IUiSettingsStore
{
    /// <summary>
    /// Gets tenant settings.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="settingsName">Name of the settings.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    Task<object?> GetTenantSettingsAsync(TenantId tenantId, string settingsName, CancellationToken cancellationToken = default);

    /// <summary>
    /// Saves tenant settings.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="settingsName">Name of the settings.</param>
    /// <param name="settings">Settings to be saved.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    Task SaveTenantSettingsAsync(TenantId tenantId, string settingsName, object settings, CancellationToken cancellationToken = default);

    /// <summary>
    /// Gets user settings.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="userId">User ID.</param>
    /// <param name="settingsName">Name of the settings.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    Task<object?> GetUserSettingsAsync(TenantId tenantId, UserId userId, string settingsName, CancellationToken cancellationToken = default);

    /// <summary>
    /// Saves user settings.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="userId">User ID.</param>
    /// <param name="settingsName">Name of the settings.</param>
    /// <param name="settings">Settings to be saved.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    Task SaveUserSettingsAsync(TenantId tenantId, UserId userId, string settingsName, object settings, CancellationToken cancellationToken = default);
}
