using Ralrevio.Framework.Extensions;
using Ralrevio.Framework.OutputCaching;
using Microsoft.Extensions.DependencyInjection.Extensions;

namespace Ralrevio.Framework.UiSettings;

/// <summary>
/// UI Setting services builder.
/// </summary>
public sealed class UiSettingsModuleBuilder
{
    internal UiSettingsModuleBuilder(IServiceCollection services)
    {
        Services = services;

        // AddSingleton is called on each construction, so building the module twice registers the
        // default provider twice.
        Services.AddSingleton<IAuthorizationProvider, IAuthorizationProvider.Default>();
        // The initializer hosted service is always registered, even when no IStoreInitializer is
        // added.
        Services.AddStoreInitializerHostedService();
    }

    /// <summary>
    /// Services.
    /// </summary>
    public IServiceCollection Services { get; }

    /// <summary>
    /// Sets tenant settings API path template.
    /// </summary>
    /// <param name="tenantSettingsPathTemplate">Tenant settings API path template.</param>
    public UiSettingsModuleBuilder WithTenantSettingsPathTemplate(string tenantSettingsPathTemplate)
    {
        // Each call adds another Configure action, so when called repeatedly the last call wins.
        Services.Configure<UiSettingsOptions>(options => options.TenantSettingsPathTemplate = tenantSettingsPathTemplate);
        return this;
    }

    /// <summary>
    /// Sets user settings API path template.
    /// </summary>
    /// <param name="userSettingsPathTemplate">User settings API path template.</param>
    public UiSettingsModuleBuilder WithUserSettingsPathTemplate(string userSettingsPathTemplate)
    {
        Services.Configure<UiSettingsOptions>(options => options.UserSettingsPathTemplate = userSettingsPathTemplate);
        return this;
    }

    /// <summary>
    /// Sets OpenApi tag, under which are UI Settings endpoints grouped in swagger.
    /// </summary>
    /// <param name="openApiTag">Tag for OpenAPI documentation.</param>
    public UiSettingsModuleBuilder WithOpenApiTag(string openApiTag)
    {
        Services.Configure<UiSettingsOptions>(options => options.OpenApiTag = openApiTag);
        return this;
    }

    /// <summary>
    /// Register build-in (static) in-memory store. This store should be used in unit tests ONLY.
    /// </summary>
    /// <param name="useStoreInitializer">
    /// If <c>true</c>, store is initialized using method
    /// <see cref="Ralrevio.Framework.Extensions.ServiceCollectionExtensions.AddStoreInitializerHostedService(IServiceCollection)"/>.
    /// Default value is <c>false</c>.
    /// </param>
    public UiSettingsModuleBuilder WithInMemoryStore(bool useStoreInitializer = false)
    {
        // Singleton is needed so that data persists across requests.
        WithStore<InMemoryStore>(ServiceLifetime.Singleton, useStoreInitializer);
        return this;
    }

    /// <summary>
    /// Register ui settings store.
    /// </summary>
    /// <typeparam name="TStore">Type of <see cref="IUiSettingsStore"/> implementation.</typeparam>
    /// <param name="lifetime">Lifetime servisec <see cref="ServiceLifetime"/></param>
    /// <param name="useStoreInitializer">
    /// If <c>true</c>, store is initialized using method
    /// <see cref="Ralrevio.Framework.Extensions.ServiceCollectionExtensions.AddStoreInitializerHostedService(IServiceCollection)"/>.
    /// Default value is <c>false</c>.
    /// </param>
    public UiSettingsModuleBuilder WithStore<TStore>(ServiceLifetime lifetime = ServiceLifetime.Singleton, bool useStoreInitializer = false)
        where TStore : class, IUiSettingsStore, IStoreInitializer
    {
        // Replace swaps out the earlier IUiSettingsStore registration, so only one store is
        // active.
        Services.Replace(ServiceDescriptor.Describe(typeof(IUiSettingsStore), typeof(TStore), lifetime));

        if (useStoreInitializer)
        {
            // This uses Add rather than Replace, so a second initializer registration adds to the
            // first, and with a scoped or transient lifetime it is a separate instance from the
            // store resolved by the endpoints.
            Services.Add(ServiceDescriptor.Describe(typeof(IStoreInitializer), typeof(TStore), lifetime));
        }

        return this;
    }

    /// <summary>
    /// Register user settings authorization provider.
    /// </summary>
    /// <typeparam name="TProvider">Type of <see cref="IAuthorizationProvider"/> implementation.</typeparam>
    /// <param name="lifetime">Life time of services</param>
    public UiSettingsModuleBuilder WithAuthorizationProvider<TProvider>(ServiceLifetime lifetime = ServiceLifetime.Scoped)
        where TProvider : class, IAuthorizationProvider
    {
        // Replaces the singleton default, and the default lifetime here is scoped.
        Services.Replace(ServiceDescriptor.Describe(typeof(IAuthorizationProvider), typeof(TProvider), lifetime));

        return this;
    }

    /// <summary>
    /// Register output cache policy.
    /// </summary>
    /// <param name="policyName">Policy name.</param>
    /// <param name="configure">Configure method for <see cref="OutputCacheOptions"/></param>
    public UiSettingsModuleBuilder WithCachePolicy(string policyName, Action<OutputCacheOptions>? configure = null)
    {
        // The policy name is set before configure runs, so configure may overwrite it.
        Services.Configure<UiSettingsOptions>(options =>
        {
            options.OutputCache.CachePolicyName = policyName;
            configure?.Invoke(options.OutputCache);
        });

        return this;
    }
}
