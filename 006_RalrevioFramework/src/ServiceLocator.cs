/*
 * Resolves services from a wrapped IServiceProvider in two ways: the required lookups throw
 * InvalidOperationException with a message when nothing is registered, while TryGetService and
 * GetServices return whatever the provider gives back. The overload that takes a caller type
 * builds that message from the full names of the service and the requesting type, then hands it to
 * the overload that takes a message.
 */
using Microsoft.Extensions.DependencyInjection;

namespace Ralrevio.Framework;

/// <summary>
/// Implementation of <see cref="IServiceLocator"/>.
/// </summary>
internal sealed class ServiceLocator : IServiceLocator
{
    private readonly IServiceProvider _serviceProvider;

    /// <summary>
    /// Create an instance of <see cref="ServiceLocator"/>.
    /// </summary>
    /// <param name="serviceProvider">
    /// Instance of <see cref="IServiceProvider"/>.
    /// </param>
    public ServiceLocator(IServiceProvider serviceProvider)
    {
        _serviceProvider = serviceProvider;
    }

    #region IServiceLocator Impementation

    /// <inheritdoc/>
    public T GetService<T, TCaller>()
        where T : class
    {
        string callerType = typeof(TCaller).FullName;
        string serviceType = typeof(T).FullName;

        string message = $"'{callerType}' requires '{serviceType}', which is not registered in the DI container.";
        return GetService<T>(message);
    }

    /// <inheritdoc/>.
    public T GetService<T>(string errorMessage)
        where T : class
    {
        T? service = _serviceProvider.GetService<T>();
        // Null means the provider has no registration for T, so the caller's message becomes the
        // exception text.
        if (service is null)
        {
            throw new InvalidOperationException(errorMessage);
        }

        return service;
    }

    /// <inheritdoc/>.
    public T? TryGetService<T>()
        where T : class
    {
        return _serviceProvider.GetService<T>();
    }

    /// <inheritdoc/>.
    public IEnumerable<T> GetServices<T>() where T : class
        => _serviceProvider.GetServices<T>();
    #endregion
}
