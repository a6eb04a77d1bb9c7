using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Services.DefaultPermissions
{
    /// <summary>
    /// Used for creation default permissions for user groups according to <see cref="Config.DefaultPermissionsOptions"/>.
    /// </summary>
    public interface IDefaultPermissionsService
    {
        /// <summary>
        /// Creates the user group default permissions.
        /// </summary>
        /// <param name="userGroupId">The user group identifier.</param>
        /// <param name="userGroupCode">The user group code.</param>
        Task CreateUserGroupDefaultPermissions(long userGroupId, string userGroupCode);
    }
}
