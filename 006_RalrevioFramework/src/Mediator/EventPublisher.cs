/*
 * Publishes a domain event to every handler registered for its type. PublishAsync picks a service
 * provider, resolves the handlers sorted by Order, and gives them with the event to the injected
 * strategy, which decides how they run. During an HTTP request the request's own services are
 * used; otherwise a new scope is created and disposed once the strategy finishes.
 */
namespace Ralrevio.Framework.Mediator
{
    using Ralrevio.Utils;
    using Microsoft.AspNetCore.Http;
    using Microsoft.Extensions.DependencyInjection;

    /// <summary>
    /// Default event publisher. Resolves all handlers for the event and publish it.
    /// </summary>
    internal class EventPublisher : IEventPublisher
    {
        #region Private Fields

        private readonly IServiceProvider _serviceProvider;
        private readonly IEventPublisherStrategy _publisherStrategy;
        private readonly IHttpContextAccessor _httpContextAccessor;

        #endregion

        #region Constructors

        public EventPublisher(
            IServiceProvider serviceProvider,
            IHttpContextAccessor httpContextAccessor,
            IEventPublisherStrategy publisherStrategy)
        {
            _serviceProvider = serviceProvider;
            _publisherStrategy = publisherStrategy;
            _httpContextAccessor = httpContextAccessor;
        }

        #endregion

        #region Public Methods

        public async Task PublishAsync<TEvent>(TEvent domainEvent, CancellationToken cancellationToken = default)
            where TEvent : IDomainEvent
        {
            IEnumerable<IDomainEventHandler<TEvent>> handlers;
            if (_httpContextAccessor.HttpContext != null)
            {
                // Resolving from RequestServices gives scoped handlers the same scoped instances
                // the current request uses.
                handlers = GetHandlers<TEvent>(_httpContextAccessor.HttpContext.RequestServices);
                await _publisherStrategy.PublishAsync(handlers, domainEvent, cancellationToken);
            }
            else
            {
                // The scope has to stay open until the awaited strategy completes, because
                // disposing it also disposes the handlers resolved from it.
                using (IServiceScope scope = _serviceProvider.CreateScope())
                {
                    handlers = GetHandlers<TEvent>(scope.ServiceProvider);
                    await _publisherStrategy.PublishAsync(handlers, domainEvent, cancellationToken);
                }
            }
        }

        #endregion

        #region Private Methods

        private static IEnumerable<IDomainEventHandler<TEvent>> GetHandlers<TEvent>(IServiceProvider serviceProvider) where TEvent : IDomainEvent
        {
            // OrderBy is stable and deferred. Handlers with Order 5, 0 and 0 run as 0, 0, 5, and
            // the two zeros keep their registration order.
            return serviceProvider.GetServices<IDomainEventHandler<TEvent>>().OrderBy(x => x.Order);
        }

        #endregion
    }
}
