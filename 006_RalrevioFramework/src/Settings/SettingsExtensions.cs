namespace Ralrevio.Framework.Settings;

/// <summary>
/// Extension methods for easy working with <see cref="ISettingsManager"/> and <see cref="ISettingsProvider"/>.
/// </summary>
public static class SettingsExtensions
{
    /// <summary>
    /// Gets the name of the settings <typeparamref name="T"/>.
    /// </summary>
    /// <typeparam name="T">Settings type.</typeparam>
    public static string GetName<T>(this ISettingsNameProvider nameProvider) => nameProvider.GetName(typeof(T));
}
