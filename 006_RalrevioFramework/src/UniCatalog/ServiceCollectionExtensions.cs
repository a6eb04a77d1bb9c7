/*
 * Registers UniCatalog services. Options are bound from the "UniCatalog" configuration section, an
 * optional delegate is applied on top, and OData minimal API support is set up with an EDM model
 * for UniCatalogItem under the same route prefix the endpoints use. The returned module builder
 * wraps the same service collection for further setup.
 */
using Ralrevio.Framework.OData;
using Microsoft.OData.ModelBuilder;

namespace Ralrevio.Framework.UniCatalog
{
    /// <summary>
    /// UniCatalog extensions for <see cref="IServiceCollection"/>.
    /// </summary>
    public static class ServiceCollectionExtensions
    {
        /// <summary>
        /// Adds the UniCatalog to the <see cref="IServiceCollection"/>.
        /// </summary>
        /// <param name="services">The <see cref="IServiceCollection"/>.</param>
        /// <param name="configure">The UniCatalog options configuration.</param>
        public static UniCatalogModuleBuilder AddUniCatalog(this IServiceCollection services, Action<UniCatalogOptions>? configure = null)
        {
            services.AddOptions<UniCatalogOptions>()
                .BindConfiguration("UniCatalog");

            // This is registered after the configuration binding, so values set by the delegate
            // override values from configuration.
            if (configure is not null)
                services.Configure(configure);

            AddOData(services);

            return new UniCatalogModuleBuilder(services);
        }

        private static void AddOData(IServiceCollection services)
        {
            // Registers the UniCatalog-specific parser as the ODataPathTemplateParser singleton.
            services.AddSingleton<ODataPathTemplateParser, UniCatalogODataPathTemplateParser>()
            .AddODataMinimalApi(options =>
            {
                var builder = new ODataConventionModelBuilder()
                .EnableLowerCamelCase();

                builder.EntitySet<UniCatalogItem>("UniCatalogItem");

                // Sharing the route prefix constant with the endpoint mapping keeps OData routing
                // aligned with the mapped UniCatalog routes.
                options.AddRouteComponents(
                    routePrefix: EndpointRouteBuilderExtensions.UniCatalogRoutePrefix,
                    model: builder.GetEdmModel(),
                    configureServices: services => services.AddODataRouteServices());
            });
        }
    }
}
