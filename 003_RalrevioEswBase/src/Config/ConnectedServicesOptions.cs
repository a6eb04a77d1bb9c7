using System.Collections.Generic;

namespace Ralrevio.Esw.Base.Config
{
    /// <summary>
    /// Class that represetns other services called for specfic tenant.
    /// </summary>
    public class ConnectedServicesOptions
    {
        /// <summary>
        /// Implicit partners provider RouteKey.
        /// </summary>
        public string EndpointName { get; set; }

        /// <summary>
        /// List of services that are taken into account when counting partners.
        /// </summary>
        public IEnumerable<string> Services { get; set; }
    }
}
