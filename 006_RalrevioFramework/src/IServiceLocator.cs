namespace Ralrevio.Framework;

/// <summary>
/// Interface for service locator. This should be used when <c>DI</c> is not possible.
/// </summary>
public interface IServiceLocator
{
    /// <summary>
    /// Get service <typeparamref name="T"/> registered in <c>DI</c> container.
    /// </summary>
    /// <typeparam name="T">Type of service which should be resolved.</typeparam>
    /// <typeparam name="TCaller">Type of caller for which we need to log.</typeparam>
    /// <exception cref="InvalidOperationException">Thrown when service is not registered.</exception>
    T GetService<T, TCaller>() where T : class;

    /// <summary>
    /// Get service <typeparamref name="T"/> registered in <c>DI</c> container.
    /// </summary>
    /// <typeparam name="T">Type of service which should be resolved.</typeparam>
    /// <param name="errorMessage">Message of exception.</param>
    /// <exception cref="InvalidOperationException">Thrown when service is not registered.</exception>
    T GetService<T>(string errorMessage) where T : class;

    /// <summary>
    /// Get service <typeparamref name="T"/> registered in <c>DI</c> container when it is registered.
    /// Otherwise, returns null.
    /// </summary>
    /// <typeparam name="T">Type of service which should be resolved.</typeparam>
    T? TryGetService<T>() where T : class;

    /// <summary>
    /// Gets services of <typeparamref name="T"/>.
    /// </summary>
    /// <typeparam name="T">Type of service to resolve.</typeparam>
    /// <remarks>
    /// For more information about getting multiple services implementing <typeparamref name="T"/> see
    /// <see cref="IServiceProvider.GetServices{T}"/>
    /// </remarks>
    IEnumerable<T> GetServices<T>() where T : class;
}
