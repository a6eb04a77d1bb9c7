using System.Threading;
using System.Threading.Tasks;

namespace Ralrevio.Framework.Mediator;

/// <summary>
/// Handler of domain event specified with <typeparamref name="TEvent"/>.
/// </summary>
/// <typeparam name="TEvent">Type of domain event to handle.</typeparam>
/// <see cref="IDomainEvent"/>
/// <see cref="IDomainEventManager"/>
public interface IDomainEventHandler<TEvent> : IDomainEventHandler
    where TEvent : IDomainEvent
{
    Task HandleAsync(TEvent domainEvent, CancellationToken cancellationToken = default);
}

/// <summary>
/// A non-generic base lets callers read Order without knowing the event type.
/// </summary>
public interface IDomainEventHandler
{
    int Order { get; }
}
