using Ralrevio.Framework.OData.Serialization;
using Microsoft.AspNetCore.OData;
using Microsoft.AspNetCore.Routing;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.DependencyInjection.Extensions;
using Microsoft.OData.UriParser;
using System;

namespace Ralrevio.Framework.OData;

/// <summary>
/// Metody pre doplnenie podpory OData do Controllerov.
/// </summary>
public static class ServiceCollectionExtensions
{
    /// <summary>
    /// Doplní OData endpoints for Controlery.
    /// </summary>
    /// <param name="services">Kolekcia služieb.</param>
    /// <param name="configureOptions">Akcia pre konfiguráciu <seealso cref="ODataOptions"/>.</param>
    /// <returns>Kolekcia služieb.</returns>
    public static IServiceCollection AddODataMinimalApi(
        this IServiceCollection services,
        Action<ODataOptions> configureOptions)
    {
        // Nastaví Unqualified URI Resolver, aby bolo možné správne volať OData metódy
        // bez nutnosti zadávať celý namespace.
        services.AddSingleton<ODataUriResolver>(_ => new UnqualifiedODataUriResolver { EnableCaseInsensitive = true });

        // Model pre služby Controller
        services.AddSingleton<ODataModelResolver>();

        // Serializácia a deserializácia OData pre minimal API.
        services.AddSingleton<ODataOutputSerializer>();
        // Both serializers are registered once for the whole application, so they must not keep
        // per-request state.
        services.AddSingleton<ODataInputDeserializer>();

        // TryAdd keeps any parser registered before this call. The singletons above are added
        // unconditionally.
        services.TryAddSingleton<ODataPathTemplateParser>();

        // TryAddEnumerable adds the matcher policy only once, even if this method runs twice.
        // Routing collects every registered MatcherPolicy.
        services.TryAddEnumerable(ServiceDescriptor.Singleton<MatcherPolicy, CustomRoutingMatcherPolicy>());

        // configureOptions is passed on to the controller OData options, so it also configures
        // what the controllers use.
        services.AddControllers()
            .AddOData(configureOptions);

        return services;
    }
}
