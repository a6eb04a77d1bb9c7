using System.Collections.Generic;

namespace Ralrevio.Esw.Base.Config
{
    /// <summary>
    /// Default permissions options.
    /// </summary>
    public class DefaultPermissionsOptions
    {
        /// <summary>
        /// Default permissions for user groups.
        /// </summary>
        public IEnumerable<DefaultPermission> Permissions { get; set; }

        /// <summary>
        /// Default permission.
        /// </summary>
        public class DefaultPermission
        {
            /// <summary>
            /// Group code.
            /// </summary>
            public string GroupCode { get; set; }

            /// <summary>
            /// Resource path (or mnemonic).
            /// </summary>
            public string ResourcePath { get; set; }

            /// <summary>
            /// Action.
            /// </summary>
            public string Action { get; set; }

            /// <summary>
            /// Is allowed.
            /// </summary>
            public bool IsAllowed { get; set; }
        }
    }
}
