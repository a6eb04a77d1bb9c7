using Microsoft.Extensions.Configuration;

namespace Ralrevio.Utils;

public static class ConfigurationExtensions
{
    /// <summary>
    /// Binds the section named after <typeparamref name="T"/> (or <paramref name="sectionName"/>).
    /// </summary>
    public static T GetSection<T>(this IConfiguration configuration, string? sectionName = null) where T : new()
    {
        T options = new();
        configuration.GetSection(sectionName ?? typeof(T).Name).Bind(options);
        return options;
    }
}
