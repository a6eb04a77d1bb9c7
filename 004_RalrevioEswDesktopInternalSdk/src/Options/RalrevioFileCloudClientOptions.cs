using Ralrevio.Utils;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Options;

/// <summary>
/// Options to configure <see cref="IRalrevioFileCloudClient"/>.
/// </summary>
public class RalrevioFileCloudClientOptions
{
    /// <summary>
    /// Base URL.
    /// </summary>
    public string BaseUrl { get; set; }
}
