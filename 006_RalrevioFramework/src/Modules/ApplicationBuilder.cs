/*
 * Registers OData minimal API with one convention model builder when constructed. Each AddModule
 * call then adds the DTO type as an entity set on that builder and returns a ModuleBuilder for the
 * module.
 */
using Ralrevio.Framework.OData;
using Ralrevio.Utils;
using Microsoft.AspNetCore.OData;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.OData.ModelBuilder;

namespace Ralrevio.Framework.Modules;

internal sealed class ApplicationBuilder : IApplicationBuilder
{
    /// <summary>
    /// Null only until the constructor's AddOData call assigns it, which AddModule relies on.
    /// </summary>
    private ODataConventionModelBuilder? _odataModelBuilder;

    public ApplicationBuilder(IServiceCollection services)
    {
        Services = Check.NotNull(services, nameof(services));
        AddOData();
    }

    public IServiceCollection Services { get; }

    public ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> AddModule<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>(
        string? moduleName = null,
        Action<ModuleOptions>? configure = null)
        where TEntity : class, IEntity<TKey>
        where TEntityDto : class
        where TCreateInputDto : class
        where TUpdateInputDto : class
    {
        // All entity DTOs are registered to OData library.
        _odataModelBuilder!
            .EntitySet<TEntityDto>(typeof(TEntityDto).GetEntityName());

        return new ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>(Services, moduleName, configure);
    }

    private void AddOData()
    {
        _odataModelBuilder = new ODataConventionModelBuilder()
            .EnableLowerCamelCase();

        Services
            .AddODataMinimalApi(options =>
            {
                // GetEdmModel is called inside the options callback, not at construction, so sets
                // added by AddModule before the callback runs are included.
                options.AddRouteComponents(
                    Constants.ODataPath,
                    _odataModelBuilder.GetEdmModel(),
                    services => services.AddODataRouteServices());
            });
    }
}
