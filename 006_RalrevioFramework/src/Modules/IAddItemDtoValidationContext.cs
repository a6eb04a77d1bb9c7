/*
 * Read-only context given to validation of a new item: tenant, create input, entity, cancellation
 * token and shared module data, plus whether validation succeeded.
 */
using FluentValidation;
using Ralrevio.Framework.Multitenant;
using Microsoft.AspNetCore.JsonPatch.SystemTextJson;

namespace Ralrevio.Framework.Modules;

public interface IAddItemDtoValidationContext<TEntity, TCreateInputDto, TKey>
    where TEntity : class, IEntity<TKey>
    where TCreateInputDto : class
{
    TenantId TenantId { get; }
    TCreateInputDto InputDto { get; }
    TEntity Entity { get; }
    CancellationToken CancellationToken { get; }
    ModuleActionContextData Data { get; }
    bool ValidationSucceeded { get; }
}
