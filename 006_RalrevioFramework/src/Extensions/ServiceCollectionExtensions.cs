using Ralrevio.Framework.Mediator;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.Hosting;

namespace Ralrevio.Framework.Extensions;

public static class ServiceCollectionExtensions
{
    /// <summary>
    /// Register domain event handler implementting <see cref="IDomainEventHandler{TEvent}"/>.
    /// </summary>
    /// <typeparam name="THandler">Type which is handling domain event.</typeparam>
    /// <param name="services"><see cref="IServiceCollection"/>.</param>
    /// <param name="lifetime">Lifetime of handler service. Default is <see cref="ServiceLifetime.Singleton"/>.</param>
    public static IServiceCollection AddDomainEventHandler<THandler>(this IServiceCollection services, ServiceLifetime lifetime = ServiceLifetime.Singleton)
    {
        // THandler can implement more interfaces. we don't know on which the handler depends at this point.
        typeof(THandler).GetInterfaces()
            .Where(i => i.IsGenericType && i.GetGenericTypeDefinition() == typeof(IDomainEventHandler<>))
            .Select(i => i.GenericTypeArguments[0])
            .ToList()
            .ForEach(type =>
            {
                Type closed = typeof(IDomainEventHandler<>).MakeGenericType(type);
                // Each descriptor gets its own instance, so a singleton handling two events exists
                // twice. Add, not TryAdd, so calling this twice registers the handler twice.
                services.Add(ServiceDescriptor.Describe(closed, typeof(THandler), lifetime));
            });

        return services;
    }

    /// <summary>
    /// Adds <see cref="StoreInitializer"/> to the specified <see cref="IServiceCollection" />. Only one
    /// <see cref="StoreInitializer"/> will be added no matter how many times this method has been
    /// called.
    /// </summary>
    /// <param name="services">The services.</param>
    /// <returns><see cref="IServiceCollection"/>.</returns>
    public static IServiceCollection AddStoreInitializerHostedService(this IServiceCollection services)
    {
        // AddHostedService skips a duplicate, which is why repeated calls still add only one
        // initializer.
        services.AddHostedService<StoreInitializer>();

        return services;
    }
}
