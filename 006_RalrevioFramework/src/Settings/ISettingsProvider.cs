using System.Threading.Tasks;

namespace Ralrevio.Framework.Settings;

/// <summary>
/// This interface defines methods that must be implemented by a settings provider class.
/// </summary>
public interface ISettingsProvider
{
    /// <summary>
    /// Returns value for the setting.
    /// </summary>
    /// <typeparam name="T">Type of the setting</typeparam>
    /// <returns>Returns setting value or default value for <see cref="T"/>.</returns>
    Task<T> GetOrDefault<T>();
}
