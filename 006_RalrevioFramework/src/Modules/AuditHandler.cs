using Ralrevio.Framework.Mediator;
using Ralrevio.Utils;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.Options;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Domain event handler, which handles all new or updated entities which
/// are assignable to <see cref="IAuditedEntity"/>.
/// </summary>
/// <typeparam name="TEntity">Basic type of all created or updated entity.</typeparam>
internal class AuditHandler<TEntity>
    : DomainEventHandlerBase<EntityCreatingEvent<TEntity>>,
      IDomainEventHandler<EntityUpdatingEvent<TEntity>>
    where TEntity : IAuditedEntity
{
    /// <summary>
    /// Handles create events by stamping CreatedBy and CreatedTimestamp, and update events by
    /// stamping LastModifiedBy and LastModifiedTimestamp.
    /// </summary>
    private readonly IHttpContextAccessor _httpContextAccessor;
    private readonly AuditHandlerOptions _options;

    /// <summary>
    /// Creates the instance of <see cref="AuditHandler{TEntity}"/>.
    /// </summary>
    /// <param name="httpContextAccessor">HTTP context accessor.</param>
    /// <param name="options">Options.</param>
    public AuditHandler(IHttpContextAccessor httpContextAccessor, IOptions<AuditHandlerOptions> options)
    {
        _httpContextAccessor = httpContextAccessor;
        // Options are read once, so a handler registered as a singleton keeps the claim type it
        // was built with.
        _options = options.Value;
    }

    /// <inheritdoc />
    public override Task HandleAsync(EntityCreatingEvent<TEntity> domainEvent, CancellationToken cancellationToken)
    {
        domainEvent.Entity.CreatedBy = GetModifiedByValue();
        domainEvent.Entity.CreatedTimestamp = DateTimeProvider.UtcNow;

        return Task.CompletedTask;
    }

    /// <inheritdoc />
    public Task HandleAsync(EntityUpdatingEvent<TEntity> domainEvent, CancellationToken cancellationToken = default)
    {
        domainEvent.Entity.LastModifiedBy = GetModifiedByValue();
        domainEvent.Entity.LastModifiedTimestamp = DateTimeProvider.UtcNow;

        return Task.CompletedTask;
    }

    /// <summary>
    /// Returns an empty string when there is no HTTP context, such as in background work, or when
    /// the user has no claim of the configured type. Only the first matching claim is used.
    /// </summary>
    private string GetModifiedByValue()
        => _httpContextAccessor.HttpContext?
                               .User
                               .Claims
                               .FirstOrDefault(c => c.Type == _options.ModifiedByClaimType)?.Value
                               ?? string.Empty;
}
