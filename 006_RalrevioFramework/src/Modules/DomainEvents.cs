/*
 * Defines the entity lifecycle events as sealed records that implement the mediator's IDomainEvent
 * contract. The creating/created and updating/updated events carry the entity itself. The
 * deleting/deleted pair carry only the tenant and the key.
 */
using Ralrevio.Framework.Mediator;
using Ralrevio.Framework.Multitenant;

namespace Ralrevio.Framework.Modules;

public sealed record EntityCreatingEvent<TEntity>(TEntity Entity) : IDomainEvent where TEntity : IEntity;

public sealed record EntityCreatedEvent<TEntity>(TEntity Entity) : IDomainEvent where TEntity : IEntity;

public sealed record EntityUpdatingEvent<TEntity>(TEntity Entity) : IDomainEvent where TEntity : IEntity;

public sealed record EntityUpdatedEvent<TEntity>(TEntity Entity) : IDomainEvent where TEntity : IEntity;

public sealed record EntityDeletingEvent<TEntity, TKey>(TenantId TenantId, TKey Id) : IDomainEvent where TEntity : IEntity<TKey>;

public sealed record EntityDeletedEvent<TEntity, TKey>(TenantId TenantId, TKey Id) : IDomainEvent where TEntity : IEntity<TKey>;
