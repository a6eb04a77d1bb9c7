using Ralrevio.Esw.Base.Application.Services.Cache;
using Ralrevio.Esw.Base.Config;
using Ralrevio.Esw.Base.Providers;
using Microsoft.Extensions.Configuration;

namespace Microsoft.Extensions.DependencyInjection
{
    /// <summary>
    /// Class with service collection extensions for base features.
    /// </summary>
    public static partial class ServiceCollectionExtensions
    {
        /// <summary>
        /// Registers <see cref="ILicenseProvider"/> and its cache <see cref="ILicenseCachingService"/>
        /// (memory and distributed cache levels, entry options from the "CacheEntriesOptions" section).
        /// </summary>
        /// <param name="services">Services collection.</param>
        /// <param name="configuration">The configuration.</param>
        public static IServiceCollection AddLicenseProvider(this IServiceCollection services, IConfiguration configuration)
        {
            services.AddMemoryCache();
            services.Configure<CacheEntriesOptions>(configuration.GetSection(nameof(CacheEntriesOptions)));
            services.AddScoped<ILicenseCachingService, LicenseCachingService>();
            services.AddScoped<ILicenseProvider, LicenseProvider>();

            return services;
        }
    }
}
