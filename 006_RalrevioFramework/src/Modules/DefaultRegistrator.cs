using Ralrevio.Framework.Extensions;
using Ralrevio.Utils;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.DependencyInjection.Extensions;
using System.Linq;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Default registrator for needed services.
/// </summary>
public sealed class DefaultRegistrator
{
    /// <summary>
    /// Registers every default: a CRUD API builder, read and write services, a Mapster mapper,
    /// in-memory repositories, a hosted store initializer and a service locator. Each default goes
    /// in through Replace, so a later Add call swaps out the default and leaves no second
    /// registration.
    /// </summary>
    internal DefaultRegistrator(IServiceCollection services)
    {
        Services = services;

        // The API builder is always a singleton, unlike the services, which default to scoped.
        AddApiBuilder(typeof(CrudApiBuilder<,,,,>));
        AddReadOnlyService(typeof(ReadOnlyService<,,>), ServiceLifetime.Scoped);
        AddWriteOnlyService(typeof(WriteOnlyService<,,,>), ServiceLifetime.Scoped);
        AddMapper<MapsterMapper>(ServiceLifetime.Singleton);
        // The in-memory repository is registered as a singleton so its data survives across
        // requests. This overrides the Scoped default of AddRepository.
        AddRepository(typeof(InMemoryRepository<,>), ServiceLifetime.Singleton);
        Services.AddStoreInitializerHostedService();
        Services.AddScoped<IServiceLocator, ServiceLocator>();
    }

    /// <summary>
    /// Service collection.
    /// </summary>
    public IServiceCollection Services { get; }

    /// <summary>
    /// Registers non-default <see cref="IApiBuilder{TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey}"/> implementation.<br />
    /// The service is registered as a singleton.
    /// </summary>
    /// <param name="apiBuilderType">
    /// Type of a new API builder implementation := <c>typeof(IMyApiBuilder&lt;,,,,&gt;)</c>
    /// </param>
    /// <returns>Self.</returns>
    /// <exception cref="ArgumentNullException">API builder type is <c>null</c>.</exception>
    /// <exception cref="ArgumentException">
    /// <paramref name="apiBuilderType"/> is not an implementation of <see cref="IApiBuilder{TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey}"/>.
    /// </exception>
    public DefaultRegistrator AddApiBuilder(Type apiBuilderType)
    {
        Check.NotNull(apiBuilderType, nameof(apiBuilderType));

        var genericType = typeof(IApiBuilder<,,,,>);
        if (!IsGenericOf(apiBuilderType, genericType))
        {
            throw CreateException(genericType, apiBuilderType);
        }

        // Replace removes the first descriptor for the same open interface, so calling this again
        // keeps only the newest builder.
        Services.Replace(ServiceDescriptor.Singleton(genericType, apiBuilderType));

        return this;
    }

    /// <summary>
    /// Registers non-default <see cref="IReadOnlyService{TEntity, TEntityDto, TKey}"/> implementation.
    /// </summary>
    /// <param name="serviceType">
    /// Type of a new service implementation := <c>typeof(IMyReadOnlyService&lt;,,&gt;)</c>
    /// </param>
    /// <param name="lifetime">
    /// The lifetime with which to register the service in the container.
    /// Default is <see cref="ServiceLifetime.Scoped"/>.
    /// </param>
    /// <returns>Self.</returns>
    /// <exception cref="ArgumentNullException"><paramref name="serviceType"/> is <c>null</c>.</exception>
    /// <exception cref="ArgumentException">
    /// <paramref name="serviceType"/> is not an implementation of <see cref="IReadOnlyService{TEntity, TEntityDto, TKey}"/>.
    /// </exception>
    public DefaultRegistrator AddReadOnlyService(
        Type serviceType,
        ServiceLifetime lifetime = ServiceLifetime.Scoped)
    {
        Check.NotNull(serviceType, nameof(serviceType));

        var genericType = typeof(IReadOnlyService<,,>);
        if (!IsGenericOf(serviceType, genericType))
        {
            throw CreateException(genericType, serviceType);
        }

        Services.Replace(ServiceDescriptor.Describe(genericType, serviceType, lifetime));

        return this;
    }

    /// <summary>
    /// Registers non-default <see cref="IWriteOnlyService{TEntity, TCreateInputDto, TUpdateInputDto, TKey}"/> implementation.
    /// </summary>
    /// <param name="serviceType">
    /// Type of a new service implementation := <c>typeof(IMyWriteOnlyService&lt;,,,&gt;)</c>
    /// </param>
    /// <param name="lifetime">
    /// The lifetime with which to register the service in the container.
    /// Default is <see cref="ServiceLifetime.Scoped"/>.
    /// </param>
    /// <returns>Self.</returns>
    /// <exception cref="ArgumentNullException"><paramref name="serviceType"/> is <c>null</c>.</exception>
    /// <exception cref="ArgumentException">
    /// <paramref name="serviceType"/> is not an implementation of <see cref="IWriteOnlyService{TEntity, TCreateInputDto, TUpdateInputDto, TKey}"/>.
    /// </exception>
    public DefaultRegistrator AddWriteOnlyService(
        Type serviceType,
        ServiceLifetime lifetime = ServiceLifetime.Scoped)
    {
        Check.NotNull(serviceType, nameof(serviceType));

        var genericType = typeof(IWriteOnlyService<,,,>);
        if (!IsGenericOf(serviceType, genericType))
        {
            throw CreateException(genericType, serviceType);
        }

        Services.Replace(ServiceDescriptor.Describe(genericType, serviceType, lifetime));

        return this;
    }

    /// <summary>
    /// Registers <see cref="IMapper"/> instance.<br />
    /// The service is registered as a singleton.
    /// </summary>
    /// <typeparam name="TMapper">
    /// Type of a mapper implementation.
    /// </typeparam>
    /// <param name="lifetime">
    /// The lifetime with which to register the service in the container.
    /// Default is <see cref="ServiceLifetime.Singleton"/>.
    /// </param>
    /// <returns>Self.</returns>
    public DefaultRegistrator AddMapper<TMapper>(ServiceLifetime lifetime = ServiceLifetime.Singleton)
        where TMapper : class, IMapper
    {
        Services.Replace(ServiceDescriptor.Describe(typeof(IMapper), typeof(TMapper), lifetime));

        return this;
    }

    /// <summary>
    /// Registers non-default repository classed <see cref="IReadOnlyRepository{TEntity, TKey}"/> and
    /// <see cref="IWriteOnlyRepository{TEntity, TKey}"/> implementation.
    /// </summary>
    /// <param name="repositoryType">
    /// Type of a new repository classes := <c>typeof(MyRepository&lt;,&gt;)</c>
    /// </param>
    /// <param name="lifetime">
    /// The lifetime with which to register the service in the container.
    /// Default is <see cref="ServiceLifetime.Scoped"/>.
    /// </param>
    /// <returns>Self.</returns>
    /// <exception cref="ArgumentNullException"><paramref name="repositoryType"/> is <c>null</c>.</exception>
    /// <exception cref="ArgumentException">
    /// <paramref name="repositoryType"/> is not an implementation of <see cref="IReadOnlyRepository{TEntity, TKey}"/> and
    /// <see cref="IWriteOnlyRepository{TEntity, TKey}"/> interface.
    /// </exception>
    public DefaultRegistrator AddRepository(Type repositoryType, ServiceLifetime lifetime = ServiceLifetime.Scoped)
    {
        Check.NotNull(repositoryType, nameof(repositoryType));

        var readonlyGenericType = typeof(IReadOnlyRepository<,>);
        var writeonlyGenericType = typeof(IWriteOnlyRepository<,>);
        // The type must implement both repository interfaces. The same type is then registered for
        // each of them, which gives two separate registrations and, for a singleton, two
        // instances.
        if (!IsGenericOf(repositoryType, readonlyGenericType) || !IsGenericOf(repositoryType, writeonlyGenericType))
        {
            throw new ArgumentException(
                $"Type '{repositoryType.FullName}' should implement '{readonlyGenericType.FullName}' " +
                $"and '{writeonlyGenericType.FullName}'.",
                nameof(repositoryType));
        }

        Services.Replace(ServiceDescriptor.Describe(readonlyGenericType, repositoryType, lifetime));
        Services.Replace(ServiceDescriptor.Describe(writeonlyGenericType, repositoryType, lifetime));

        return this;
    }

    /// <summary>
    /// Only the type's interfaces are checked. A matching generic definition anywhere among them is
    /// enough, including ones inherited through base classes, because GetInterfaces already
    /// flattens them.
    /// </summary>
    private static bool IsGenericOf(Type type, Type generic)
        => type.GetInterfaces()
           .Any(t => t.IsGenericType &&
                     (t.GetGenericTypeDefinition() == generic ||
                     (t.BaseType != null && IsGenericOf(t.BaseType, generic))));

    private static ArgumentException CreateException(Type serviceType, Type implementationType)
        => new($"Type '{implementationType.FullName}' is not an implementation of '{serviceType.FullName}'.",
               nameof(implementationType));
}
