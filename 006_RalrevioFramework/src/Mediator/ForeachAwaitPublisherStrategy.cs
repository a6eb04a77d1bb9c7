namespace Ralrevio.Framework.Mediator
{
    using System.Collections.Generic;
    using System.Threading;
    using System.Threading.Tasks;

    /// <summary>
    /// Simple strategy, which publishes events from registered handlers in foreach loop with await.
    /// </summary>
    public sealed class ForeachAwaitPublisherStrategy : IEventPublisherStrategy
    {
        public async Task PublishAsync<TEvent>(IEnumerable<IDomainEventHandler<TEvent>> handlers, TEvent domainEvent, CancellationToken cancellationToken)
            where TEvent : IDomainEvent
        {
            foreach (IDomainEventHandler<TEvent>? handler in handlers)
            {
                await handler.HandleAsync(domainEvent, cancellationToken);
            }
        }
    }
}
