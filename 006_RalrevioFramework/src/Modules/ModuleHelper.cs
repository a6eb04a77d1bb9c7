using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Http.HttpResults;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Pomocné metódy pre moduly (<see cref="ModuleBuilder{TEntity, Dto, CreateInputDto, UpdateInputDto, TKey}"/>).
/// </summary>
/// <seealso cref="ModuleBuilder{TEntity, Dto, CreateInputDto, UpdateInputDto, TKey}"/>
public static class ModuleHelper
{
  /// <summary>
  /// Konvertuje <see cref="IService{TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey}.AddItemAsync(TCreateInputDto, CancellationToken)"/> API
  /// výsledok na <see cref="IResult"/>.
  /// </summary>
  /// <typeparam name="TItemId">Typ identifikátora.</typeparam>
  /// <param name="serviceResult"><see cref="IService{TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey}.AddItemAsync(TCreateInputDto, CancellationToken)"/> API
  /// výsledok.</param>
  /// <param name="location">Lokácia nového zdroja. Ak je <paramref name="serviceResult"/> uspešný,
  /// a však aj <paramref name="itemId"/> nie je <see langword="null"/>, bude skombinovaná dokopy a nastavená do hlavičky odpovede. Ak nie,
  /// nebude nastavené nič a v odpovedi bude výsledný kód operácie <c>200 OK</c>.</param>
  /// <param name="itemId">Identifikátor vytvorenej entity.</param>
  /// <returns><see cref="IResult"/> obsahujúci <c>200 OK</c> alebo <c>400 Bad Request</c>.</returns>
  public static Results<AddItemHttpResult<AddItemResult<TItemId>>, AddItemHttpResult<AddItemErrorResult<TItemId>>> ToHttpResult<TItemId>(
    this OneOf.OneOf<OneOf.Types.Success<TItemId>, OneOf.Types.Error<AddItemValidationResult<TItemId>>> serviceResult,
    string location,
    TItemId itemId)
  {
    // Both branches return the location and item id; they differ only in the result type, success
    // or validation error.
    return serviceResult.Match<Results<AddItemHttpResult<AddItemResult<TItemId>>, AddItemHttpResult<AddItemErrorResult<TItemId>>>>(
      success => AddItemHttpResult.Success(location, itemId),
      error => AddItemHttpResult.Error(location, itemId, error.Value));
  }

  /// <summary>
  /// Konvertuje <see cref="IService{TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey}.UpdateItemAsync(TKey, TUpdateInputDto, CancellationToken)"/> API výsledok
  /// na <see cref="IResult"/>.
  /// </summary>
  /// <param name="serviceResult"><see cref="IService{TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey}.UpdateItemAsync(TKey, TUpdateInputDto, CancellationToken)"/> API
  /// výsledok.</param>
  /// <returns><see cref="IResult"/> obsahujúci <c>204 No Content</c>, <c>404 Not Found</c> alebo výsledok validácie.</returns>
  public static Results<NoContent, NotFound, JsonHttpResult<HttpValidationProblemDetails>> ToHttpResult(
    this OneOf.OneOf<OneOf.Types.Success, OneOf.Types.NotFound, OneOf.Types.Error<UpdateItemValidationResult>> serviceResult)
  {
    // Validation errors become a problem details body with the status code the validation result
    // carries, not a fixed 400.
    return serviceResult.Match<Results<NoContent, NotFound, JsonHttpResult<HttpValidationProblemDetails>>>(
      success => TypedResults.NoContent(),
      notFound => TypedResults.NotFound(),
      error => error.Value.ToHttpValidationProblemDetails());
  }

  /// <summary>
  /// Konvertuje <see cref="UpdateItemValidationResult"/> na <see cref="JsonHttpResult{HttpValidationProblemDetails}"/>,
  /// s použitím [ProblemDetails](xref:https://tools.ietf.org/html/rfc7807) konvencie.
  /// </summary>
  /// <param name="validationResult"><see cref="UpdateItemValidationResult"/>.</param>
  /// <returns><see cref="JsonHttpResult{HttpValidationProblemDetails}"/>.</returns>
  /// <remarks>
  /// Ako kód skonvertuje na <see cref="JsonHttpResult{HttpValidationProblemDetails}"/>:
  /// <code>
  /// return TypedResults.Json(
  ///   new HttpValidationProblemDetails(validationResult.ToDictionary()),
  ///   statusCode: validationResult.ErrorStatusCode);
  /// </code>
  /// </remarks>
  public static JsonHttpResult<HttpValidationProblemDetails> ToHttpValidationProblemDetails(this UpdateItemValidationResult validationResult)
  {
    return TypedResults.Json(
      new HttpValidationProblemDetails(validationResult.ToDictionary()),
      statusCode: validationResult.ErrorStatusCode);
  }
}
