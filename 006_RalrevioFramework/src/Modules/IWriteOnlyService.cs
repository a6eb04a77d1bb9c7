using Ralrevio.Framework.Multitenant;
using OneOf;
using SystemJsonPatch = Microsoft.AspNetCore.JsonPatch.SystemTextJson;
using System.Threading;
using System.Threading.Tasks;
using OneOf.Types;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Write-only service.
/// </summary>
/// <typeparam name="TEntity">Entity class.</typeparam>
/// <typeparam name="TCreateInputDto">Create input dto class.</typeparam>
/// <typeparam name="TUpdateInputDto">Update input dto class.</typeparam>
/// <typeparam name="TKey">Entity key.</typeparam>
public interface IWriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey>
    where TEntity : class, IEntity<TKey>
{
    /// <summary>
    /// Adds (asynchronously) item to data source.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="item">Item.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    /// <returns>
    /// One of the following:
    /// - <see cref="Success{TKey}"/> if the item was successfully added, containing the generated key;
    /// - <see cref="Error{AddItemValidationResult}"/> containing validation results if the item
    ///     could not be added due to validation failures.
    /// </returns>
    Task<OneOf<Success<TKey>, Error<AddItemValidationResult<TKey>>>> AddItemAsync(TenantId tenantId, TCreateInputDto item, CancellationToken cancellationToken = default);

    /// <summary>
    /// Updates (asynchronously) item in data source.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="id">Item ID.</param>
    /// <param name="item">Item.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    /// <returns>
    /// One of the following:
    /// - <see cref="Success"/> if the item was successfully updated;
    /// - <see cref="NotFound"/> if the item was not found for given ID;
    /// - <see cref="Error{UpdateItemValidationResult}"/> containing validation results if the item
    ///     could not be added due to validation failures.
    /// </returns>
    Task<OneOf<Success, NotFound, Error<UpdateItemValidationResult>>> UpdateItemAsync(TenantId tenantId, TKey id, TUpdateInputDto item, CancellationToken cancellationToken = default);

    /// <summary>
    /// Deletes (asynchronously) item from data source.
    /// </summary>
    /// <param name="tenantId">Tenant Id.</param>
    /// <param name="id">Item ID.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    /// <returns>
    /// One of the following:
    /// - <see cref="Success"/> if the item was successfully deleted;
    /// - <see cref="NotFound"/> if the item was not found for given ID.
    /// </returns>
    Task<OneOf<Success, NotFound>> DeleteItemAsync(TenantId tenantId, TKey id, CancellationToken cancellationToken = default);

    /// <summary>
    /// Patches (asynchronously) item in data source.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="id">Item ID.</param>
    /// <param name="jsonPatch">Json patch descripcing changes.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    /// <returns>
    /// One of the following:
    /// - <see cref="Success"/> if the item was successfully patched;
    /// - <see cref="NotFound"/> if the item was not found for given ID;
    /// - <see cref="Error{UpdateItemValidationResult}"/> containing validation results if the item
    ///     could not be added due to validation failures.
    /// </returns>
    Task<OneOf<Success, NotFound, Error<UpdateItemValidationResult>>> PatchItemAsync(TenantId tenantId, TKey id, SystemJsonPatch.JsonPatchDocument<TEntity> jsonPatch, CancellationToken cancellationToken = default);
}
