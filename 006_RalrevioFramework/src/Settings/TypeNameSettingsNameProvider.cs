namespace Ralrevio.Framework.Settings;

/// <summary>
/// Returns name of the class as a name of settings.
/// </summary>
public sealed class TypeNameSettingsNameProvider : ISettingsNameProvider
{
    /// <inheritdoc />
    public string GetName(Type settingsType)
        => settingsType.Name ?? "";
}
