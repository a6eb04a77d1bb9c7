/*
 * Decides how one domain event is passed to a given set of handlers.
 */
namespace Ralrevio.Framework.Mediator;

public interface IEventPublisherStrategy
{
    Task PublishAsync<TEvent>(IEnumerable<IDomainEventHandler<TEvent>> handlers, TEvent domainEvent, CancellationToken cancellationToken)
        where TEvent : IDomainEvent;
}
