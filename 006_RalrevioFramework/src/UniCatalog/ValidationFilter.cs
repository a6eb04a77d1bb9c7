/*
 * Validates the first UniCatalogItemDto argument of an endpoint call before the endpoint runs,
 * picking rules by the catalog key from the request features; invalid input yields a validation
 * problem result instead of calling the endpoint.
 */
using FluentValidation;
using FluentValidation.Results;
using Microsoft.AspNetCore.Http;

namespace Ralrevio.Framework.UniCatalog
{
	/// <summary>
	/// Entry validation filter.
	/// </summary>
	/// <seealso cref="IEndpointFilter" />
	internal class ValidationFilter
		: IEndpointFilter
	{
		/// <summary>
		/// Returns the catalog's own validator, else the default-key validator, else built-in Code
		/// and Value rules.
		/// </summary>
		private readonly Func<CatalogKey, UniCatalogValidator> _validatorFactory;

		/// <summary>
		/// Initializes a new instance of the <see cref="ValidationFilter"/> class.
		/// </summary>
		/// <param name="validatorFactory">The validation factory.</param>
		public ValidationFilter(Func<CatalogKey, UniCatalogValidator> validatorFactory)
		{
			_validatorFactory = validatorFactory;
		}

		/// <inheritdoc />
		public async ValueTask<object> InvokeAsync(EndpointFilterInvocationContext context, EndpointFilterDelegate next)
		{
			var request = context.Arguments.FirstOrDefault(x => x is UniCatalogItemDto)
				as UniCatalogItemDto;
			if (request is null)
			{
				throw new InvalidOperationException(
					$"'{nameof(UniCatalogItemDto)}' is null.");
			}

			var catalogKeyInfo = context.HttpContext.Features.Get<CurrentUniCatalogInfo>();
			var validator = _validatorFactory(catalogKeyInfo.CatalogKey);

			ValidationResult errors = await validator.ValidateAsync(request);
			// When invalid, next is skipped and failures are returned grouped by property name.
			return errors.IsValid ? await next(context) : Results.ValidationProblem(errors.ToDictionary());
		}
	}
}
