namespace Ralrevio.Framework.Mediator
{
    using System;
    using System.Threading;
    using System.Threading.Tasks;

    /// <summary>
    /// Base class for domain events handlers.
    /// </summary>
    /// <typeparam name="TEvent">Type of domain event.</typeparam>
    public abstract class DomainEventHandlerBase<TEvent> : IDomainEventHandler<TEvent>
        where TEvent : IDomainEvent
    {
        public abstract Task HandleAsync(TEvent domainEvent, CancellationToken cancellationToken);

        public virtual int Order => 0;
    }
}
