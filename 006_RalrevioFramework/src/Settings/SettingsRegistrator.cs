namespace Ralrevio.Framework.Settings;

/// <summary>
/// Provides methods to register various settings services.
/// </summary>
public sealed class SettingsRegistrator
{
    /// <summary>
    /// <see cref="ISettingsManager"/> service collection.
    /// </summary>
    public IServiceCollection Services { get; }

    /// <summary>
    /// Creates instance of <see cref="SettingsRegistrator"/>.
    /// </summary>
    /// <param name="services"> <see cref="ISettingsManager"/> service collection.</param>
    public SettingsRegistrator(IServiceCollection services)
    {
        Services = services;
    }

    /// <summary>
    /// Register custom <see cref="ISettingsStore"/> in the DI container.
    /// </summary>
    /// <typeparam name="T"> Custom implementation of <see cref="ISettingsStore"/>.</typeparam>
    /// <param name="lifetime">Lifetime of <typeparamref name="T"/> service. Default lifetime is <see cref="ServiceLifetime.Scoped"/>.</param>
    /// <param name="useStoreInitializer"> If <c>true</c>, store initializer service <typeparamref name="T"/> will be added/replaced as both <see cref="ISettingsStore"/> and <see cref="IStoreInitializer"/>.</param>
    /// <returns>Instance of <see cref="SettingsRegistrator"/>.</returns>
    public SettingsRegistrator WithSettingsStore<T>(ServiceLifetime lifetime = ServiceLifetime.Scoped, bool useStoreInitializer = false)
        where T : class, ISettingsStore, IStoreInitializer
    {
        // Replace swaps the first existing ISettingsStore descriptor, including the singleton
        // in-memory store added by AddSettings.
        Services.Replace(ServiceDescriptor.Describe(typeof(ISettingsStore), typeof(T), lifetime));
        if (useStoreInitializer)
        {
            // Uses Add rather than Replace, so calling this more than once registers several
            // IStoreInitializer services.
            Services.Add(ServiceDescriptor.Describe(typeof(IStoreInitializer), typeof(T), lifetime));
        }
        return this;
    }

    /// <summary>
    /// Register custom <see cref="ISettingsNameProvider"/>.
    /// </summary>
    /// <typeparam name="T"> Custom implementation of <see cref="ISettingsNameProvider"/>.</typeparam>
    /// <param name="lifetime">Lifetime of <typeparamref name="T"/> service. Default lifetime is <see cref="ServiceLifetime.Singleton"/>.</param>
    /// <returns>Instance of <see cref="SettingsRegistrator"/>.</returns>
    public SettingsRegistrator WithSettingsNameProvider<T>(ServiceLifetime lifetime = ServiceLifetime.Singleton)
        where T : class, ISettingsNameProvider
    {
        // Replaces the default TypeNameSettingsNameProvider. Changing the naming scheme changes
        // the store keys, so values saved under the old names are no longer found.
        Services.Replace(ServiceDescriptor.Describe(typeof(ISettingsNameProvider), typeof(T), lifetime));
        return this;
    }

    /// <summary>
    /// Register <see cref="TypeFullNameSettingsNameProvider"/>. Default is <see cref="TypeNameSettingsNameProvider"/>.
    /// </summary>
    /// <returns>Instance of <see cref="SettingsRegistrator"/>.</returns>
    public SettingsRegistrator WithTypeFullNameSettingsNameProvider()
        => WithSettingsNameProvider<TypeFullNameSettingsNameProvider>(ServiceLifetime.Singleton);

    /// <summary>
    /// Register <see cref="TypeNameSettingsNameProvider"/>. This is default.
    /// </summary>
    /// <returns>Instance of <see cref="SettingsRegistrator"/>.</returns>
    public SettingsRegistrator WithTypeNameSettingsNameProvider()
        => WithSettingsNameProvider<TypeNameSettingsNameProvider>(ServiceLifetime.Singleton);
}
