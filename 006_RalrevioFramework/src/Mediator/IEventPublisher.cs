/*
 * Entry point for publishing one domain event, with optional cancellation.
 */
namespace Ralrevio.Framework.Mediator;

public interface IEventPublisher
{
    Task PublishAsync<TEvent>(TEvent domainEvent, CancellationToken cancellationToken = default)
        where TEvent : IDomainEvent;
}
