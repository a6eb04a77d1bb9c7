namespace Ralrevio.AspNetCore.ServiceDiscovery;

/// <summary>
/// Addresses of the services, by service name (e.g. the configuration section "ServiceDiscovery").
/// </summary>
public class ServiceDiscoveryOptions
{
    /// <summary>
    /// Services by name (names are not case sensitive).
    /// </summary>
    public Dictionary<string, ServiceDiscoveryService> Services { get; set; } = new(StringComparer.OrdinalIgnoreCase);
}

/// <summary>
/// Address of one service and its named paths.
/// </summary>
public class ServiceDiscoveryService
{
    /// <summary>
    /// Base address of the service.
    /// </summary>
    public string Url { get; set; } = string.Empty;

    /// <summary>
    /// Paths relative to <see cref="Url"/>, by path name; a name not listed is its own path.
    /// </summary>
    public Dictionary<string, string> Paths { get; set; } = new(StringComparer.OrdinalIgnoreCase);
}
