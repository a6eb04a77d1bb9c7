namespace Ralrevio.AspNetCore.ServiceDiscovery;

/// <summary>
/// Finds the addresses of other services.
/// </summary>
public interface IServiceDiscoveryProvider
{
    /// <summary>
    /// Base address of service <paramref name="serviceName"/>.
    /// </summary>
    string GetPath(string serviceName);

    /// <summary>
    /// Address of path <paramref name="servicePathName"/> of service <paramref name="serviceName"/>.
    /// </summary>
    string GetPath(string serviceName, string servicePathName);
}
