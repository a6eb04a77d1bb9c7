namespace Ralrevio.AspNetCore.ServiceDiscovery;

/// <summary>
/// Names the service (in service discovery) that handles the marked item.
/// </summary>
[AttributeUsage(AttributeTargets.Field | AttributeTargets.Class, AllowMultiple = false)]
public sealed class ServiceNameAttribute : Attribute
{
    /// <summary>
    /// Marks the item with service <paramref name="name"/>.
    /// </summary>
    public ServiceNameAttribute(string name) => Name = name;

    /// <summary>
    /// Service name.
    /// </summary>
    public string Name { get; }
}
