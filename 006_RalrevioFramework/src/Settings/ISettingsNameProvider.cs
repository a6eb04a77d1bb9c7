using System;

namespace Ralrevio.Framework.Settings;

/// <summary>
/// This interface defines methods that must be implemented by a settings name provider class.
/// </summary>
public interface ISettingsNameProvider
{
    /// <summary>
    /// Returns name of the setting for given settings type.
    /// </summary>
    /// <param name="settingsType">Settings type.</param>
    /// <returns>The name of the setting.</returns>
    string GetName(Type settingsType);
}
