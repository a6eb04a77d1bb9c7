using Ralrevio.Esw.Base.Domain;
using Ralrevio.Utils;
using System;
using System.Collections.Generic;

namespace Ralrevio.Esw.Base.Application.Services
{
    /// <summary>
    /// Service that allows to add one or more <see cref="IServiceUpgrade"/> and
    /// retrieves list of them.
    /// </summary>
    public interface IServiceUpgradeBuilder
    {
        /// <summary>
        /// Adding upgrade to manage. <see cref="ServiceUpgradeService"/> ensure load correct upgrade and ivoke method upgrade in defined order
        /// by <paramref name="upgradeNumber"/>.
        /// </summary>
        /// <param name="upgradeNumber">Specifying the order in which <see cref="ServiceUpgradeService"/> will load upgrade.</param>
        /// <typeparam name="T">Type imeplemnting <see cref="IServiceUpgrade"/></typeparam>
        IServiceUpgradeBuilder AddServiceUpgrade<T>(long upgradeNumber) where T : class, IServiceUpgrade;

        /// <summary>
        /// Adding upgrade without <see cref="Type"/> to manage. <see cref="ServiceUpgradeService"/>
        /// ensure load correct upgrade and ivoke method upgrade in defined order
        /// by <paramref name="upgradeNumber"/>.
        /// </summary>
        /// <param name="upgradeNumber">Specifying the order in which <see cref="ServiceUpgradeService"/> will load upgrade.</param>
        /// <param name="upgrade">Instance of upgrade implemetning <see cref="IServiceUpgrade"/> which will be added to managed.</param>
        /// <remarks>In case if there is no dependecy in upgrade then <see cref="AddServiceUpgrade"/> without <see cref="Type"/> can be used to make setup specific service quicker.</remarks>
        IServiceUpgradeBuilder AddServiceUpgrade(long upgradeNumber, IServiceUpgrade upgrade);
        /// <summary>
        /// Gets list of upgrade.
        /// </summary>
        IEnumerable<ServiceUpgradeDef> GetServiceUpgrades();

        /// <summary>
        /// Represents number of particular <see cref="IServiceUpgrade"/> and its instance.
        /// </summary>
        public class ServiceUpgradeDef
        {
            /// <summary>
            /// Order number to define which <see cref="IServiceUpgrade"/> will be loaded first.
            /// </summary>
            public long Number { get; set; }
            /// <summary>
            /// Instance of <see cref="IServiceUpgrade"/>.
            /// </summary>
            public Lazy<IServiceUpgrade> Instance { get; set; }
        }
    }
}
