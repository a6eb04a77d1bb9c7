/*
 * Turns a service name, and optionally a path name, into an address from the
 * ServiceDiscoveryOptions read in the constructor. Both GetPath overloads look the service up
 * through GetService, so an unknown name throws InvalidOperationException instead of yielding an
 * empty address.
 */
using Microsoft.Extensions.Options;

namespace Ralrevio.AspNetCore.ServiceDiscovery;

/// <summary>
/// <see cref="IServiceDiscoveryProvider"/> over the configured <see cref="ServiceDiscoveryOptions"/>.
/// </summary>
public class ServiceDiscoveryProvider : IServiceDiscoveryProvider
{
    private readonly ServiceDiscoveryOptions _options;

    /// <summary>
    /// Creates the provider over <paramref name="options"/>.
    /// </summary>
    public ServiceDiscoveryProvider(IOptions<ServiceDiscoveryOptions> options)
        => _options = options?.Value ?? throw new ArgumentNullException(nameof(options));

    /// <inheritdoc />
    public string GetPath(string serviceName) => GetService(serviceName).Url.TrimEnd('/');

    /// <inheritdoc />
    public string GetPath(string serviceName, string servicePathName)
    {
        ServiceDiscoveryService service = GetService(serviceName);
        // A path name missing from Paths is used as the path itself.
        string path = service.Paths.TryGetValue(servicePathName, out string? configured) ? configured : servicePathName;
        return service.Url.TrimEnd('/') + "/" + path.TrimStart('/');
    }

    /// <summary>
    /// Shared by both GetPath overloads.
    /// </summary>
    private ServiceDiscoveryService GetService(string serviceName)
        => _options.Services.TryGetValue(serviceName, out ServiceDiscoveryService? service)
            ? service
            : throw new InvalidOperationException($"Service '{serviceName}' is not configured in service discovery.");
}
