/*
 * Fills AuditHandlerOptions from the "AuditHandler" configuration section when the options system
 * builds them, by binding matching keys onto the instance.
 */
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Options;

namespace Ralrevio.Framework.Modules;

internal class ConfigureAuditHandlerOptions : IConfigureOptions<AuditHandlerOptions>
{
    private readonly IConfiguration _configuration;

    public ConfigureAuditHandlerOptions(IConfiguration configuration)
    {
        _configuration = configuration;
    }

    /// <summary>
    /// Keys missing from the section, or a missing section, leave existing property values
    /// untouched.
    /// </summary>
    public void Configure(AuditHandlerOptions options)
    {
        _configuration
            .GetSection("AuditHandler")
            .Bind(options);
    }
}
