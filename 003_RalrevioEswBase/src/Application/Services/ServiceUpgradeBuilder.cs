using Ralrevio.Esw.Base.Domain;
using Ralrevio.Utils;
using Microsoft.Extensions.DependencyInjection;
using System;
using System.Collections.Generic;

namespace Ralrevio.Esw.Base.Application.Services
{
    /// <inheritdoc />
    public class ServiceUpgradeBuilder : IServiceUpgradeBuilder
    {
        private readonly IServiceCollection _services;

        /// <summary>
        /// Definitions stay in the order they were added; sorting happens in ServiceUpgradeService.
        /// </summary>
        private IList<IServiceUpgradeBuilder.ServiceUpgradeDef> _upgradeDefs =
            new List<IServiceUpgradeBuilder.ServiceUpgradeDef>();

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="services">Services.</param>
        public ServiceUpgradeBuilder(IServiceCollection services) => _services = Check.NotNull(services, nameof(services));

        /// <inheritdoc />
        public IServiceUpgradeBuilder AddServiceUpgrade(long upgradeNumber, IServiceUpgrade upgrade)
        {
            _upgradeDefs.Add(new IServiceUpgradeBuilder.ServiceUpgradeDef()
            {
                Number = upgradeNumber,
                Instance = new Lazy<IServiceUpgrade>(upgrade)
            });

            return this;
        }

        IServiceUpgradeBuilder IServiceUpgradeBuilder.AddServiceUpgrade<T>(long upgradeNumber)
        {
            // The type is registered scoped so the provider can build it on first use.
            _services.AddScoped<T>();
            _upgradeDefs.Add(new IServiceUpgradeBuilder.ServiceUpgradeDef()
            {
                Number = upgradeNumber,
                Instance = new Lazy<IServiceUpgrade>(() => GetServiceInstance<T>())
            });

            return this;
        }

        /// <inheritdoc />
        public IEnumerable<IServiceUpgradeBuilder.ServiceUpgradeDef> GetServiceUpgrades() => _upgradeDefs;

        /// <summary>
        /// Each call builds a new provider from the current registrations, so scoped services are
        /// not shared with the app's own container.
        /// </summary>
        private IServiceUpgrade GetServiceInstance<T>() where T : IServiceUpgrade => _services.BuildServiceProvider().GetService<T>();
    }
}
