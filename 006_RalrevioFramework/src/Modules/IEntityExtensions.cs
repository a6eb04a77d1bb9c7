using System.Threading.Tasks;
using System.Threading;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// The interface that extensions should implement
/// to say that it has method OnCreating.
/// <para>
/// This method is called before create (save) entity.
/// </para>
/// </summary>
public interface IHasCreatingExtension
{
    /// <summary>
    /// Method is called before create (save) entity.
    /// </summary>
    /// <param name="serviceLocator">Provides entity services.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    Task OnCreatingAsync(IServiceLocator serviceLocator, CancellationToken cancellationToken);
}

/// <summary>
/// The interface that extensions should implement
/// to say that it has method OnCreated.
/// <para>
/// This method is called after create (save) entity.
/// </para>
/// </summary>
public interface IHasCreatedExtension
{
    /// <summary>
    /// Method is called after create (save) entity.
    /// </summary>
    /// <param name="serviceLocator">Provides entity services.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    Task OnCreatedAsync(IServiceLocator serviceLocator, CancellationToken cancellationToken);
}

/// <summary>
/// The interface that extensions should implement
/// to say that it has method OnUpdating.
/// <para>
/// This method is called before update entity.
/// </para>
/// </summary>
public interface IHasUpdatingExtension
{
    /// <summary>
    /// Method is called before update entity.
    /// </summary>
    /// <param name="serviceLocator">Provides entity services.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    Task OnUpdatingAsync(IServiceLocator serviceLocator, CancellationToken cancellationToken);
}

/// <summary>
/// The interface that extensions should implement
/// to say that it has method OnUpdated.
/// <para>
/// This method is called after update entity.
/// </para>
/// </summary>
public interface IHasUpdatedExtension
{
    /// <summary>
    /// Method is called after update entity.
    /// </summary>
    /// <param name="serviceLocator">Provides entity services.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    Task OnUpdatedAsync(IServiceLocator serviceLocator, CancellationToken cancellationToken);
}
