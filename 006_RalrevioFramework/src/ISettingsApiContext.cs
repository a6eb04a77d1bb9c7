using Ralrevio.Framework.Settings;
using Microsoft.AspNetCore.Routing;
using Microsoft.Extensions.Logging;

/// <summary>
/// Covariant interface for listing registered contexts.
/// </summary>
internal interface ISettingsApiContext<out TSetting> where TSetting : class
{
    /// <summary>
    /// Type of managed settings.
    /// </summary>
    Type SettingType { get; }

    /// <summary>
    /// Maps RESTful API methods for managing settings as endpoints.
    /// </summary>
    /// <param name="endpoints"><see cref="IEndpointRouteBuilder"/>.</param>
    /// <param name="nameProvider"><see cref="ISettingsNameProvider"/>.</param>
    /// <param name="options"><see cref="SettingsApiOptions"/> instance.</param>
    void MapSettingsApi(IEndpointRouteBuilder endpoints, ISettingsNameProvider nameProvider, SettingsApiOptions options, ILogger<SettingsApi> logger);
}
