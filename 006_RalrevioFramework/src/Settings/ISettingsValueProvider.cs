using System.Threading.Tasks;

namespace Ralrevio.Framework.Settings;

/// <summary>
/// This interface defines methods that must be implemented by a settings value provider class.
/// </summary>
public interface ISettingsValueProvider
{
    /// <summary>
    /// Get name of the value provider.
    /// </summary>
    string Name { get; }

    /// <summary>
    /// Returns setting value or default value for <see cref="T"/>.
    /// </summary>
    /// <typeparam name="T">Type of the setting.</typeparam>
    /// <param name="settingName">Setting name.</param>
    /// <returns>Setting value or default value for <see cref="T"/>.</returns>
    Task<T> GetOrDefault<T>(string settingName);
}
