using System.Threading;
using System.Threading.Tasks;

namespace Ralrevio.Framework.Settings;

/// <summary>
/// This interface defines low level methods to manage settings from a persistent storage like database.
/// </summary>
public interface ISettingsStore
{
    /// <summary>
    /// Get setting value from persistent storage.
    /// </summary>
    /// <typeparam name="T">Type of a setting to get.</typeparam>
    /// <param name="name">Name of the setting (<see cref="SettingInstance.Name"/>.</param>
    /// <param name="providerName">Name of the setting value provider.</param>
    /// <param name="providerKey">Key of the setting value provider.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    /// <returns>Return setting value. If not found, returns <c>null</c>.</returns>
    Task<T?> GetSetting<T>(string name, string providerName, string providerKey, CancellationToken cancellationToken = default);

    /// <summary>
    /// Save setting value to persistent storage.
    /// </summary>
    /// <typeparam name="T">Type of a setting.</typeparam>
    /// <param name="name">Name of the setting (<see cref="SettingInstance.Name"/>.</param>
    /// <param name="providerName">Name of the setting value provider.</param>
    /// <param name="providerKey">Key of the setting value provider.</param>
    /// <param name="value">Setting value.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    Task SaveSetting<T>(string name, string providerName, string providerKey, T value, CancellationToken cancellationToken = default);

    /// <summary>
    /// Delete setting from persistent storage.
    /// </summary>
    /// <param name="name">Name of the setting (<see cref="SettingInstance.Name"/>.</param>
    /// <param name="providerName">Name of the setting value provider.</param>
    /// <param name="providerKey">Key of the setting value provider.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    Task DeleteSetting(string name, string providerName, string providerKey, CancellationToken cancellationToken = default);
}
