namespace Ralrevio.Framework;

/// <summary>
/// Interface for application intializatiion store.
/// </summary>
/// <remarks>
/// <b>Store</b> is resource where application persists data. For example it can by Database, Redis, etc.
/// </remarks>
public interface IStoreInitializer
{
    /// <summary>
    /// Performs any initialization necessary for the store.
    /// </summary>
    /// <param name="cancellationToken"><see cref="CancellationToken"/>.</param>
    Task InitializeAsync(CancellationToken cancellationToken = default);
}
