/*
 * Fills UiSettingsOptions from the "UiSettingsApi" configuration section when the options system
 * builds them, by binding matching keys onto the instance.
 */
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Options;

namespace Ralrevio.Framework.UiSettings;

internal class ConfigureUiSettingsOptions : IConfigureOptions<UiSettingsOptions>
{
    private readonly IConfiguration _configuration;

    public ConfigureUiSettingsOptions(IConfiguration configuration)
    {
        _configuration = configuration;
    }

    /// <summary>
    /// Keys missing from the section, or a missing section, leave existing property values
    /// untouched.
    /// </summary>
    public void Configure(UiSettingsOptions options)
    {
        _configuration
            .GetSection("UiSettingsApi")
            .Bind(options);
    }
}
