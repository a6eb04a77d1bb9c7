using FluentValidation;
using Ralrevio.Framework.Mediator;
using Ralrevio.Framework.Modules;

namespace Ralrevio.Framework.Example;

/// <summary>
/// The example module's entity; audited, so the audit extension stamps who created and changed it.
/// </summary>
public sealed class Order : AuditedEntity<Guid>
{
    public string Customer { get; set; } = string.Empty;

    public int Quantity { get; set; }

    public decimal UnitPrice { get; set; }

    public decimal Total { get; set; }
}

public sealed class OrderValidator : AbstractValidator<Order>
{
    public OrderValidator()
    {
        RuleFor(o => o.Customer).NotEmpty();
        RuleFor(o => o.Quantity).GreaterThan(0);
        RuleFor(o => o.UnitPrice).GreaterThanOrEqualTo(0);
    }
}

/// <summary>
/// Domain event handler: computes the order total before the order is stored.
/// </summary>
public sealed class OrderTotalHandler
    : DomainEventHandlerBase<EntityCreatingEvent<Order>>,
      IDomainEventHandler<EntityUpdatingEvent<Order>>
{
    public override Task HandleAsync(EntityCreatingEvent<Order> domainEvent, CancellationToken cancellationToken)
        => Compute(domainEvent.Entity);

    public Task HandleAsync(EntityUpdatingEvent<Order> domainEvent, CancellationToken cancellationToken = default)
        => Compute(domainEvent.Entity);

    private static Task Compute(Order order)
    {
        order.Total = order.Quantity * order.UnitPrice;
        return Task.CompletedTask;
    }
}
