using System.Collections.Generic;

namespace Ralrevio.Esw.Base.Domain.Permissions
{
    /// <summary>
    /// Add this interface if you want to add permissions for response item.
    /// </summary>
    public interface IPermissionsResponse
    {
        /// <summary>
        /// Gets or sets the permissions.
        /// </summary>
        IEnumerable<Permission> Permissions { get; set; }

        /// <summary>
        /// Base model for API response permission.
        /// </summary>
        public class Permission
        {
            /// <summary>
            /// Gets or sets the action.
            /// </summary>
            public string Action { get; set; }

            /// <summary>
            /// Gets or sets a value indicating whether this <see cref="Permission"/> is allowed.
            /// </summary>
            public bool IsAllowed { get; set; }
        }
    }
}
