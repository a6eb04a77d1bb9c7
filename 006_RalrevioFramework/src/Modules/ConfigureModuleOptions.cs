/*
 * Binds ModuleOptions for each entity type from its own configuration section, Modules:<entity
 * type name>, so each generic instantiation reads separate settings.
 */
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Options;

namespace Ralrevio.Framework.Modules
{
    internal class ConfigureModuleOptions<TEntity> : IConfigureOptions<ModuleOptions<TEntity>>
    {
        private readonly IConfiguration _configuration;

        public ConfigureModuleOptions(IConfiguration configuration)
        {
            _configuration = configuration;
        }

        public void Configure(ModuleOptions<TEntity> options)
        {
            // Uses the short type name, so entity Order reads Modules:Order, and same-named types
            // in different namespaces share one section.
            string configName = typeof(TEntity).Name;
            _configuration.GetSection($"Modules:{configName}").Bind(options);
        }
    }
}
