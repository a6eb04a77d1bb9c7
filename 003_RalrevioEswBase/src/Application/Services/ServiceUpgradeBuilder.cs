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
        /// The app's own container, set when the builder is resolved from it.
        /// </summary>
        private IServiceProvider _serviceProvider;

        internal ServiceUpgradeBuilder WithServiceProvider(IServiceProvider serviceProvider)
        {
            _serviceProvider = serviceProvider;
            return this;
        }

        /// <summary>
        /// Resolved in a new scope of the app's container, so singletons such as the service bus are
        /// the app's own; a second provider built from the registrations could not create the bus again.
        /// </summary>
        private IServiceUpgrade GetServiceInstance<T>() where T : IServiceUpgrade => _serviceProvider.CreateScope().ServiceProvider.GetService<T>();
    }
}
