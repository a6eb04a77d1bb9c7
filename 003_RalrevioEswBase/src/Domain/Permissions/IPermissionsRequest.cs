using System.Collections.Generic;

namespace Ralrevio.Esw.Base.Domain.Permissions
{
    /// <summary>
    /// Add this interface if you wnat to add permissison in the request object.
    /// </summary>
    public interface IPermissionsRequest
    {
        /// <summary>
        /// Gets or sets the permissions, which will be injected by mediatr behavior injection.
        /// </summary>
        IEnumerable<Permission> Permissions { get; set; }
    }
}
