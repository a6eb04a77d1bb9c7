/*
 * Fills UniCatalogOptions from the "UniCatalog" configuration section when the options system
 * builds them, by binding matching keys onto the instance.
 */
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Options;

namespace Ralrevio.Framework.UniCatalog;

internal class ConfigureUniCatalogOptions : IConfigureOptions<UniCatalogOptions>
{
    private readonly IConfiguration _configuration;

    public ConfigureUniCatalogOptions(IConfiguration configuration)
    {
        _configuration = configuration;
    }

    /// <summary>
    /// Keys missing from the section, or a missing section, leave existing property values
    /// untouched.
    /// </summary>
    public void Configure(UniCatalogOptions options)
    {
        _configuration
            .GetSection("UniCatalog")
            .Bind(options);
    }
}
