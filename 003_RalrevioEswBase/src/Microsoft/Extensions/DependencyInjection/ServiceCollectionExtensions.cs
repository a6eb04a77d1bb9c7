/*
 * Registers the shared services, MVC setup, license checks, translations and localization options
 * that services built on this base call at startup. Each method adds to the given service
 * collection or MVC builder and returns it for chaining. AddBaseServices and AddLicenseHandlers
 * both register the license-check service. AddBaseControllers and AddServiceUpgrade add controller
 * assemblies as MVC application parts. Most configuration values are read when a method runs.
 * Email settings are read when the client is first resolved, and culture settings when the
 * localization options are created.
 */
using Ralrevio.Esw.Base.Application.Config;
using Ralrevio.Esw.Base.Application.Controllers;
using Ralrevio.Esw.Base.Application.LicenseHandlers.Invoicing;
using Ralrevio.Esw.Base.Application.Services;
using Ralrevio.Esw.Base.Config;
using Ralrevio.Esw.Base.Extensions;
using Ralrevio.Esw.Base.MediatR;
using Ralrevio.Esw.Base.Providers;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Esw.Base.Services.JoinedDataService;
using Ralrevio.Esw.Base.Services.License;
using Ralrevio.Esw.Base.Services.Localization;
using Ralrevio.Esw.Search.Services;
using Ralrevio.Utils;
using MapsterMapper;
using MediatR;
using Microsoft.ApplicationInsights.Extensibility;
using Microsoft.AspNet.OData.Extensions;
using Microsoft.AspNet.OData.Formatter;
using Microsoft.AspNetCore.Authorization;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Hosting;
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Localization;
using Microsoft.AspNetCore.Mvc;
using Microsoft.AspNetCore.Mvc.Formatters;
using Microsoft.AspNetCore.Routing;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.Hosting;
using Microsoft.Extensions.Logging;
using Microsoft.Extensions.Options;
using Microsoft.Net.Http.Headers;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.Claims;
using System.Text.Json;

namespace Microsoft.Extensions.DependencyInjection
{
    /// <summary>
    /// Class with service collection extensions for base features.
    /// </summary>
    public static partial class ServiceCollectionExtensions
    {
        /// <summary>
        /// Add base services.
        /// </summary>
        /// <param name="services">Services collection.</param>
        /// <param name="environment">The environment.</param>
        /// <param name="configuration"></param>
        /// <returns>Services collection.</returns>
        public static IServiceCollection AddBaseServices(this IServiceCollection services, IWebHostEnvironment environment, IConfiguration configuration)
        {
            // Active user info is scoped to a request, while the name provider and telemetry
            // initializer are single instances for the whole application.
            services.AddScoped(typeof(IActiveUserInfoService), typeof(ActiveUserInfoService));
            services.AddSingleton<IDbObjectNameProvider, DbObjectNameProvider>();
            services.AddSingleton<ITelemetryInitializer, UserCompanyInitializer>();

            services.AddScoped<ILicenseClearanceService, LicenseClearanceService>();
            // Picks the testing or production license check from the environment. If
            // AddLicenseHandlers is also called, the service is registered a second time, and the
            // default container resolves the later registration.
            services.AddShouldCheckLicenseService(environment, configuration);

            return services;
        }

        /// <summary>
        /// Makes the current user principal injectable. Each resolution takes the HTTP user when
        /// there is one and otherwise falls back to the backup claims, so code running outside a
        /// request still receives a principal.
        /// </summary>
        public static IServiceCollection AddClaimsProviderWithBackup(this IServiceCollection services)
        {
            services.AddSingleton<IBackupClaimsProvider, BackupClaimsProvider>();

            services.AddTransient(s =>
            {
                // GetService returns null when IHttpContextAccessor is not registered. The ?.
                // chain sends that case, a missing context and a missing user all to the fallback.
                var claimsPrincipal = s.GetService<IHttpContextAccessor>()?.HttpContext?.User;
                if (claimsPrincipal != null)
                {
                    return claimsPrincipal;
                }

                // The fallback comes from the singleton registered above.
                return s.GetService<IBackupClaimsProvider>().BackupClaims;
            });

            return services;
        }

        /// <summary>
        /// Add resource provider implementing IHttpResourceProvider.
        /// </summary>
        /// <param name="services">Services collection.</param>
        /// <returns></returns>
        public static IServiceCollection AddResourceProvider(this IServiceCollection services)
        {
            return services.AddTransient(typeof(IHttpResourceProvider), typeof(HttpResourceProvider));
        }

        /// <summary>
        /// Add jwt authorization and register policies.
        /// </summary>
        /// <param name="services">Services collection.</param>
        /// <param name="scheme">Authorization schema.</param>
        public static IServiceCollection AddApiJwtAuthorization(this IServiceCollection services, string scheme)
        {
            return services.AddAuthorization(options =>
            {
                options.AddRoleAuthPolicies(scheme);
            });
        }

        /// <summary>
        /// Add email service with appropriate settings.
        /// </summary>
        /// <param name="services">Services collection.</param>
        /// <param name="configuration">The configuration.</param>
        public static IServiceCollection AddEmailService(this IServiceCollection services, IConfiguration configuration)
        {
            // The lambda runs only on first resolution, so the EmailApiSettings section is read
            // then rather than when this method runs, and that one client is reused afterwards.
            services.AddSingleton(provider => new Ralrevio.Emails.Lib.EmailSenderClient(configuration.GetSection<Ralrevio.Emails.Lib.EmailApiSettings>()));
            return services;
        }

        /// <summary>
        /// Add MVC Controllers and configure json patch input formatter.
        /// </summary>
        /// <param name="services">Services collection.</param>
        public static IMvcBuilder AddControllersWithJsonPatch(this IServiceCollection services)
        {
            // Builds a temporary container with logging, MVC and Newtonsoft JSON. It exists only
            // to supply the logger, char pool, object pool provider and MvcOptions that the
            // formatter constructor needs, because the application's own container is not built
            // yet.
            var tmpServiceCollection = new ServiceCollection();
            tmpServiceCollection.AddLogging().AddMvc().AddNewtonsoftJson();
            ServiceProvider tmpServiceProvider = tmpServiceCollection.BuildServiceProvider();

            var jsonPatchOptions = tmpServiceProvider.GetRequiredService<IOptions<MvcOptions>>().Value;
            // The formatter gets fresh default serializer settings and Newtonsoft options, not the
            // ones the application configures through AddNewtonsoftJson.
            jsonPatchOptions.InputFormatters.Add(
                new JsonPatchInputFormatter(
                    tmpServiceProvider.GetService<ILogger<JsonPatchInputFormatter>>(),
                    new Newtonsoft.Json.JsonSerializerSettings(),
                    tmpServiceProvider.GetService<System.Buffers.ArrayPool<char>>(),
                    tmpServiceProvider.GetService<Microsoft.Extensions.ObjectPool.ObjectPoolProvider>(),
                    jsonPatchOptions,
                    new MvcNewtonsoftJsonOptions()));

            // First() retrieves the instance added just above from the temporary options.
            var jsonPatchInputFormatter = jsonPatchOptions.InputFormatters.OfType<JsonPatchInputFormatter>().First();

            return services
                .AddControllers(options =>
                {
                    // Inserting at index 0 makes this formatter the first one asked. Its CanRead
                    // accepts only models implementing IPatchCommand sent as
                    // application/json-patch+json, so all other bodies fall through to the
                    // standard formatters.
                    options.InputFormatters.Insert(0, jsonPatchInputFormatter);
                })
                .AddNewtonsoftJson();
        }

        /// <summary>
        /// Add base MVC Controllers.
        /// </summary>
        /// <param name="builder">Builder.</param>
        public static IMvcBuilder AddBaseControllers(this IMvcBuilder builder)
        {
            // Registers the assembly containing SecurityTestController as an application part, so
            // MVC discovers the controllers declared there.
            builder.AddApplicationPart(typeof(SecurityTestController).Assembly);
            return builder;
        }

        /// <summary>
        /// Add (Azure) ServiceBus integration for ENTITY property change notifications.
        /// </summary>
        /// <param name="services">Services collection.</param>
        /// <param name="setupAction">The delegate used to configure bus.</param>
        /// <param name="profiles"></param>
        public static IServiceCollection AddEntityPropertiesChangeNotificationHandler(this IServiceCollection services, Action<ServiceBusMessagesMapper> setupAction, IList<AutoMapper.Profile> profiles)
        {
            // setupAction is invoked directly, so it must not be null. The mapper is configured
            // and its AutoMapper profiles are built before it is registered, so the singleton is
            // already complete when it is resolved.
            var serviceBusMessagesMapper = new ServiceBusMessagesMapper(services);
            setupAction(serviceBusMessagesMapper);
            serviceBusMessagesMapper.BuildAutoMapper(profiles);

            // The same mapper instance is registered as a singleton. The MediatR handler for
            // EntityPropertiesChangeNotification is transient, and the bus publisher is scoped.
            return services.AddSingleton(serviceBusMessagesMapper)
                .AddTransient<INotificationHandler<EntityPropertiesChangeNotification>, EntityPropertiesChangeNotificationHandler>()
                .AddScoped<IEntityPropertiesChangedServiceBusPublisher, EntityPropertiesChangedServiceBusPublisher>();
        }

        /// <summary>
        /// Adds Swagger support. Required for OData to work.
        /// </summary>
        /// <param name="services">Services collection.</param>
        public static void AddSwaggerODataSupport(this IServiceCollection services)
        {
            services.AddMvcCore(options =>
            {
                // Only OData output formatters whose media type list is empty receive the
                // placeholder vendor media type. Formatters that already list types are left as
                // they are.
                foreach (var outputFormatter in options.OutputFormatters.OfType<ODataOutputFormatter>()
                                            .Where(x => x.SupportedMediaTypes.Count == 0))
                {
                    outputFormatter.SupportedMediaTypes.Add(new MediaTypeHeaderValue("application/prs.odatatestxx-odata"));
                }

                // Applies the same rule to OData input formatters.
                foreach (var inputFormatter in options.InputFormatters.OfType<ODataInputFormatter>()
                                            .Where(x => x.SupportedMediaTypes.Count == 0))
                {
                    inputFormatter.SupportedMediaTypes.Add(new MediaTypeHeaderValue("application/prs.odatatestxx-odata"));
                }
            });
        }

        /// <summary>
        /// Registers JoinedDataService.
        /// </summary>
        /// <param name="services">Services collection.</param>
        public static IServiceCollection AddJoinedData(this IServiceCollection services)
            => services.AddScoped<IJoinedDataService, JoinedDataService>();

        /// <summary>
        /// Configure service upgrades.
        /// </summary>
        /// <param name="builder">Service builder.</param>
        /// <param name="configureUpgrades">The delegate used to configure service upgrades.</param>
        public static IMvcBuilder AddServiceUpgrade(this IMvcBuilder builder, Action<IServiceUpgradeBuilder> configureUpgrades)
        {
            builder.AddApplicationPart(typeof(ServiceUpgradeController).Assembly);
            var serviceUpgradeBuilder = new ServiceUpgradeBuilder(builder.Services);
            // The caller's delegate configures the upgrade builder immediately, during
            // registration.
            configureUpgrades(serviceUpgradeBuilder);

            // The builder receives the service provider only when IServiceUpgradeBuilder is first
            // resolved. The singleton is whatever WithServiceProvider returns for that builder.
            builder.Services
                .AddSingleton<IServiceUpgradeBuilder>(provider => serviceUpgradeBuilder.WithServiceProvider(provider))
                .AddScoped<ServiceUpgradeService>();

            return builder;
        }

        public static IServiceCollection AddShouldCheckLicenseService(this IServiceCollection services, IWebHostEnvironment environment, IConfiguration configuration)
        {
            // Because && binds tighter than ||, the testing check is chosen when IsDevlab parses
            // as true or the environment is test or development. A missing or unparsable IsDevlab
            // counts as false. For example, IsDevlab "True" in Production still selects the
            // testing service, because bool.TryParse ignores case.
            if (bool.TryParse(configuration["IsDevlab"], out bool res) && res
                || environment.IsTestOrDevelopment())
            {
                return services.AddScoped<IShouldCheckLicenseService, TestingShouldCheckLicenseService>();
            }

            return services.AddScoped<IShouldCheckLicenseService, ProductionShouldCheckLicenseService>();
        }

        public static IServiceCollection AddLicenseHandlers(
            this IServiceCollection services,
            IWebHostEnvironment environment,
            IConfiguration configuration,
            Action? additionalHandlers = null)
        {
            // Registers the license check and the license provider before the handlers that depend
            // on them.
            services.AddShouldCheckLicenseService(environment, configuration);
            services.AddLicenseProvider(configuration);

            // HANDLERS
            services.AddScoped<IInvoicingLicenseHandler, AllowGetWithLicenseHandler>();

            // The callback takes no arguments, so it must capture the collection itself to
            // register extra handlers. It runs after the default invoicing handler is added.
            additionalHandlers?.Invoke();

            return services;
        }

        /// <summary>
        /// Registrácia <see cref="ITranslationsProvider"/>.
        /// </summary>
        /// <param name="services">Zoznam služieb.</param>
        /// <param name="resourceBaseName">Cesta k prekladovým zdrojom.
        /// Napríklad "Ralrevio.Orders.Resources.Translations".</param>
        /// <param name="assembly">Assembly, v ktorom sú uložené prekladové zdroje.</param>
        public static IServiceCollection AddTranslations(this IServiceCollection services, string resourceBaseName,
            System.Reflection.Assembly assembly)
        {
            // The provider is constructed once here, and that instance is shared as a singleton.
            return services.AddSingleton<ITranslationsProvider>(new TranslationsProvider(resourceBaseName, assembly));
        }

        /// <summary>
        /// Registrácia <see cref="ITranslation{TTranslation}"/>.
        /// </summary>
        /// <typeparam name="TTranslation">Typ override triedy, v ktorej sú uchovávané preklady.</typeparam>
        /// <param name="services">Zoznam služieb.</param>
        public static IServiceCollection ConfigureTranslations<TTranslation>(this IServiceCollection services)
            where TTranslation : new()
        {
            // Each closed TTranslation type gets its own singleton registration.
            return services.AddSingleton<ITranslation<TTranslation>, Translation<TTranslation>>();
        }

        /// <summary>
        /// Registrácia <see cref="RequestLocalizationOptions"/>.
        /// </summary>
        public static IServiceCollection ConfigureRequestLocalizationOptions(this IServiceCollection services, IConfiguration configuration)
        {
            // The delegate runs when RequestLocalizationOptions are created, so the CultureOptions
            // section is read then.
            return services.Configure<RequestLocalizationOptions>(options =>
            {
                var cultureOptions = configuration.GetSection<CultureOptions>();
                // Supported cultures and UI cultures are replaced only when the list has at least
                // one entry. A null or empty list leaves the framework defaults. For example,
                // ["sk", "en"] sets both lists to sk and en.
                if (cultureOptions.SupportedCultures?.Any() == true)
                {
                    var supportedCultures = cultureOptions.SupportedCultures
                        .Select(culture => new System.Globalization.CultureInfo(culture))
                        .ToList();

                    options.SupportedCultures = supportedCultures;
                    options.SupportedUICultures = supportedCultures;
                }

                // The default is always set, using the same name for culture and UI culture. If
                // Default is null, constructing the CultureInfo throws.
                options.DefaultRequestCulture = new RequestCulture(cultureOptions.Default, cultureOptions.Default);
            });
        }
    }
}
