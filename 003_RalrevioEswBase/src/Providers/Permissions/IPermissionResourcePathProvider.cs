using Ralrevio.Esw.Base.Domain.Permissions;

namespace Ralrevio.Esw.Base.Providers.Permissions
{
    /// <summary>
    /// Provider, which provider resource path, used for permissions.
    /// </summary>
    public interface IPermissionResourcePathProvider
    {
        /// <summary>
        /// Gets the resource path.
        /// </summary>
        /// <typeparam name="TRequest">The type of the request.</typeparam>
        /// <param name="request">The request.</param>
        string GetResourcePath<TRequest>(TRequest request)
            where TRequest : IPermissionsRequest;
    }
}
