using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.DependencyInjection.Extensions;

namespace Ralrevio.Framework.Mediator
{
    /// <summary>
    /// Extensions methods for <see cref="IServiceCollection"/>
    /// </summary>
    public static class ServiceCollectionExtensions
    {
        /// <summary>
        /// Add domain event publisher to <see cref="IServiceCollection"/>.
        /// </summary>
        /// <param name="services">Service collection used for add services.</param>
        /// <returns><see cref="IServiceCollection"/>.</returns>
        public static IServiceCollection AddEventPublisher(this IServiceCollection services)
        {
            services.AddHttpContextAccessor();
            services.TryAddSingleton<IEventPublisher, EventPublisher>();
            services.TryAddSingleton<IEventPublisherStrategy, ForeachAwaitPublisherStrategy>();
            return services;
        }
    }
}
