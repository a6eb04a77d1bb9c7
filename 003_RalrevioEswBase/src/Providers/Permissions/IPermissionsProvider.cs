using Ralrevio.Esw.Base.Domain.Permissions;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Providers.Permissions
{
    /// <summary>
    /// Provider, which is implemented to get permissions for concrete resource.
    /// </summary>
    public interface IPermissionsProvider
    {
        /// <summary>
        /// Create multiple permission
        /// </summary>
        /// <param name="permissions">Permission for create</param>
        Task CreatePermissions(IEnumerable<Permission> permissions);

        /// <summary>
        /// Create single permission
        /// </summary>
        /// <param name="permission">Permission for create</param>
        Task CreatePermission(Permission permission);

        /// <summary>
        /// Gets the permissions asynchronous.
        /// </summary>
        /// <param name="resourcePath">The resource path.</param>
        /// <param name="userId">The user identifier.</param>
        Task<IEnumerable<Permission>> GetPermissionsAsync(string resourcePath, long userId);
    }
}
