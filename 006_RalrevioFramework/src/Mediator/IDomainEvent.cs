namespace Ralrevio.Framework.Mediator;

/// <summary>
/// Marker of a domain event that can be published by <see cref="IEventPublisher"/>.
/// </summary>
public interface IDomainEvent
{
}
