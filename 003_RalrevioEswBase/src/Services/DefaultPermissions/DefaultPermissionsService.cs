using Ralrevio.Esw.Base.Config;
using Ralrevio.Esw.Base.Domain.Permissions;
using Ralrevio.Esw.Base.Providers.Permissions;
using Ralrevio.Utils;
using Mapster;
using System;
using System.Linq;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Services.DefaultPermissions
{
    /// <summary>
    /// Default permissions service.
    /// </summary>
    /// <seealso cref="Ralrevio.Esw.Base.Services.DefaultPermissions.IDefaultPermissionsService" />
    public class DefaultPermissionsService : IDefaultPermissionsService
    {
        private readonly DefaultPermissionsOptions _options;

        private readonly IPermissionsProvider _permissionsService;

        /// <summary>
        /// Initializes a new instance of the <see cref="DefaultPermissionsService" /> class.
        /// </summary>
        /// <param name="options">Options to create default permissions for user groups.</param>
        /// <param name="permissionsService">Permissions service.</param>
        /// <exception cref="System.ArgumentNullException">
        /// options
        /// or
        /// permissionsService.
        /// </exception>
        public DefaultPermissionsService(DefaultPermissionsOptions options, IPermissionsProvider permissionsService)
        {
            _options = Check.NotNull(options, nameof(options));
            _permissionsService = Check.NotNull(permissionsService, nameof(permissionsService));
        }
        /// <summary>
        /// Creates the user group default permissions.
        /// </summary>
        /// <param name="userGroupId">The user group identifier.</param>
        /// <param name="userGroupCode">The user group code.</param>
        public async Task CreateUserGroupDefaultPermissions(long userGroupId, string userGroupCode)
        {
            var defaultPermissions = _options.Permissions.Where(p => p.GroupCode.Equals(userGroupCode, StringComparison.OrdinalIgnoreCase));
            await _permissionsService.CreatePermissions(defaultPermissions.Select(p => CreatePermissionFromDefault(p, userGroupId)));

        }

        private Permission CreatePermissionFromDefault(DefaultPermissionsOptions.DefaultPermission def, long userGroupId)
        {
            var permission = def.Adapt<Permission>();
            permission.UserGroupId = userGroupId;

            return permission;
        }
    }
}
