using Ralrevio.Framework.Settings;

namespace Ralrevio.Framework.Example;

public sealed class ThemeSettings
{
    public string Color { get; set; } = "light";

    public int FontSize { get; set; } = 12;
}

/// <summary>
/// Store initializer run at start: seeds the global theme from the "Seed:Theme" configuration.
/// </summary>
public sealed class SeedSettingsInitializer(ISettingsManager settings, IConfiguration configuration) : IStoreInitializer
{
    public Task InitializeAsync(CancellationToken cancellationToken = default)
    {
        var theme = configuration.GetSection("Seed:Theme").Get<ThemeSettings>();
        return theme is null ? Task.CompletedTask : settings.SetGlobal(theme, cancellationToken);
    }
}
