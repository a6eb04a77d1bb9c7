using Ralrevio.Framework.OutputCaching;

namespace Ralrevio.Framework.UiSettings;

/// <summary>
/// UI Settings options.
/// </summary>
public sealed class UiSettingsOptions
{
    /// <summary>
    /// Path template for tenant settings.
    /// </summary>
    public string TenantSettingsPathTemplate { get; set; } = $"api/{{tenantId}}/ui-settings/{{settingsName}}";

    /// <summary>
    /// Path template for user settings.
    /// </summary>
    public string UserSettingsPathTemplate { get; set; } = $"api/{{tenantId}}/ui-settings/{{userId}}/{{settingsName}}";

    /// <summary>
    /// OpenApi tag for which calls are grouped in swagger.
    /// </summary>
    public string OpenApiTag { get; set; } = "UI Settings Management";

    /// <summary>
    /// Output cache configuration for UI Settings.
    /// </summary>
    public OutputCacheOptions OutputCache { get; } = OutputCacheOptions.Create();
}
