using Ralrevio.Esw.Base.Services;
using Ralrevio.KORM;
using Ralrevio.Utils;
using Microsoft.Extensions.DependencyInjection;

namespace Ralrevio.Esw.Base.Infrastructure
{
    /// <summary>
    /// Database configuration.
    /// </summary>
    public class DatabaseConfigurationEswBase: DatabaseConfigurationBase
    {
        private readonly IServiceCollection _services;
        /// <summary>
        /// Built lazily from the service collection on first use and then kept for the lifetime of
        /// this configuration.
        /// </summary>
        private System.IServiceProvider _serviceProvider;

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="services">Services.</param>
        public DatabaseConfigurationEswBase(IServiceCollection services)
        {
            _services = Check.NotNull(services, nameof(services));
        }

        /// <summary>
        /// Returns service provider.
        /// </summary>
        protected System.IServiceProvider ServiceProvider =>
            _serviceProvider ?? (_serviceProvider = _services.BuildServiceProvider());

        /// <summary>
        /// Returns active company id.
        /// </summary>
        /// <returns>Active company id.</returns>
        protected long GetCompanyId()
        {
            return GetService<IActiveUserInfoService>().CompanyId;
        }

        /// <summary>
        /// Returns active user id.
        /// </summary>
        /// <returns>Active user id.</returns>
        protected long GetActiveUserId()
        {
            return GetService<IActiveUserInfoService>().UserId;
        }

        /// <summary>
        /// Returns application Id.
        /// </summary>
        /// <returns>Application id.</returns>
        protected long GetApplicationId()
        {
            return GetService<IClientApplicationInfoService>().Id;
        }

        /// <summary>
        /// Resolves a service from a new scope that is disposed before the caller uses the result.
        /// The returned object is therefore used after its scope has ended.
        /// </summary>
        private TService GetService<TService>()
        {
            using (var scope = ServiceProvider.CreateScope())
            {
                return scope.ServiceProvider.GetService<TService>();
            }
        }
    }
}
