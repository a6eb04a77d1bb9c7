namespace Ralrevio.Framework.Settings;

/// <summary>
/// Returns full name of the class (see: <see cref="Type.FullName" />) as a name of settings.
/// </summary>
public sealed class TypeFullNameSettingsNameProvider : ISettingsNameProvider
{
    /// <inheritdoc />
    public string GetName(Type settingsType)
        => settingsType.FullName ?? "";
}
