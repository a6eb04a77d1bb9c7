/*
 * Maps the settings HTTP API under one route group, but only when SettingsApiOptions has at least
 * one context. It takes a logger if one is registered and otherwise uses a null logger. It then
 * checks the route templates and makes sure no two setting types resolve to the same name. After
 * that, each context adds its own endpoints to the shared group. A name clash throws while the
 * endpoints are being mapped, before the group is created.
 */
using Microsoft.Extensions.Logging.Abstractions;

namespace Ralrevio.Framework.Settings;

public static class EndpointRouteBuilderExtensions
{
    public static IEndpointRouteBuilder MapSettingsApi(this IEndpointRouteBuilder endpoints)
    {
        var logger = endpoints.ServiceProvider.GetService<ILogger<SettingsApi>>()
            ?? NullLogger<SettingsApi>.Instance;

        var apiOptions = endpoints.ServiceProvider.GetService<IOptions<SettingsApiOptions>>()?.Value;
        // Missing options and an empty context list are handled alike: nothing is mapped and the
        // same builder is returned, so chained calls still work.
        if (apiOptions == null || apiOptions.Contexts.Count == 0)
        {
            logger.LogInformation("No settings class is registered, so no settings API endpoints will be created.");
            return endpoints;
        }

        apiOptions.CheckRouteTemplates();

        // The name provider is required only once there is something to map; GetRequiredService
        // throws if it is not registered.
        var nameProvider = endpoints.ServiceProvider.GetRequiredService<ISettingsNameProvider>();

        CheckSettingNamesUniqueness(apiOptions, nameProvider);

        logger.LogInformation(
            "{SettingsClassesCount} settings class(es) was registered. API endpoints for them will be created.",
            apiOptions.Contexts.Count);

        var group = endpoints.MapGroup(apiOptions.RoutePrefix).WithTags("Settings").WithDisplayName("Settings API");
        // Every context maps into the same group, so all of them share RoutePrefix, the "Settings"
        // tag and the display name.
        apiOptions.Contexts.ForEach(ctx => ctx.MapSettingsApi(group, nameProvider, apiOptions, logger));

        return endpoints;
    }

    private static void CheckSettingNamesUniqueness(SettingsApiOptions options, ISettingsNameProvider nameProvider)
    {
        // Names are compared ignoring case, so "Theme" and "theme" from two types count as a
        // clash. Collecting every type per name lets the message list all of the conflicting
        // types.
        var typesByName = new Dictionary<string, List<Type>>(StringComparer.OrdinalIgnoreCase);

        foreach (var settingType in options.SettingTypes)
        {
            var settingName = nameProvider.GetName(settingType);
            if (typesByName.TryGetValue(settingName, out var types))
            {
                types.Add(settingType);
            }
            else
            {
                typesByName.Add(settingName, new List<Type>() { settingType });
            }
        }

        // Only names claimed by more than one type are kept; if A and B both resolve to "x" and C
        // resolves to "y", the list is ["x"].
        var existedNames = typesByName.Where(item => item.Value.Count > 1).Select(item => item.Key).ToList();

        if (existedNames.Count > 0)
        {
            var sb = new StringBuilder("There are some different settings which names resolves to the same value using current 'ISettingsNameProvider' " + nameProvider.GetType().FullName + ". Conflicting names and settings are:");
            sb.AppendLine();

            foreach (var name in existedNames)
            {
                sb.AppendLine();
                sb.Append($"{name}: {string.Join(", ", typesByName[name].Select(type => type.FullName))}");
            }

            throw new InvalidOperationException(sb.ToString());
        }
    }
}
