using Ralrevio.Esw.Base.Domain.Permissions;
using Ralrevio.Utils;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Providers.Permissions
{
    /// <summary>
    /// Permission provider, which is provided from another service via <see cref="IHttpResourceProvider"/>.
    /// </summary>
    public class PermissionsProvider : IPermissionsProvider
    {
        private readonly IHttpResourceProvider _resourceProvider;

        private const string ResourceProviderServiceName = "authorization";
        private const string ResourceProviderServicePathName = "permissions";

        private const string QueryParamResourcePath = "resourcePath";
        private const string QueryParamUserId = "userId";


        /// <summary>
        /// Initializes a new instance of the <see cref="PermissionsProvider"/> class.
        /// </summary>
        /// <param name="resourceProvider">Http resource provider to get permissions from another service.</param>
        /// <exception cref="System.ArgumentNullException">resourceProvider.</exception>
        public PermissionsProvider(IHttpResourceProvider resourceProvider)
        {
            _resourceProvider = Check.NotNull(resourceProvider, nameof(resourceProvider));
        }
        /// <summary>
        /// Create multiple permission
        /// </summary>
        /// <param name="permissions">Permission for create</param>
        public async Task CreatePermissions(IEnumerable<Permission> permissions) => 
            await Task.WhenAll(permissions.Select(CreatePermission));

        /// <summary>
        /// Create single permission
        /// </summary>
        /// <param name="permission">Permission for create</param>
        public async Task CreatePermission(Permission permission)
        {
            SetResourceProviderClientName();

            await _resourceProvider.PostResourceAsync<Permission, object>(ResourceProviderServiceName, ResourceProviderServicePathName, permission);
        }

        /// <summary>
        /// Gets the permissions asynchronous.
        /// </summary>
        /// <param name="resourcePath">The resource path.</param>
        /// <param name="userId">The user identifier.</param>
        public virtual async Task<IEnumerable<Permission>> GetPermissionsAsync(string resourcePath, long userId)
        {
            SetResourceProviderClientName();

            return await _resourceProvider.GetResourceAsync<IEnumerable<Permission>>(
                ResourceProviderServiceName,
                ResourceProviderServicePathName,
                GetPermissionsQueryParams(
                    resourcePath,
                    userId));
        }

        private void SetResourceProviderClientName()
        {
            _resourceProvider.ClientName = PermissionsResourceProviderHandler.HttpClientName;
        }

        private Dictionary<string, string> GetPermissionsQueryParams(string resourcePath, long userId)
        {
            return new Dictionary<string, string>
            {
                { QueryParamResourcePath, resourcePath },
                { QueryParamUserId, userId.ToString() }
            };
        }
    }
}
