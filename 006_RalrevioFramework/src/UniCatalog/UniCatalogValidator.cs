using FluentValidation;

namespace Ralrevio.Framework.UniCatalog
{
	/// <summary>
	/// Internal UniCatalog validator.
	/// </summary>
	/// <seealso cref="AbstractValidator{UniCatalogItemDto}" />
	/// <seealso cref="IUniCatalogValidator" />
	/// <seealso cref="IUniCatalogValidatorBuilder" />
	internal class UniCatalogValidator
		: AbstractValidator<UniCatalogItemDto>
		, IUniCatalogValidator
		, IUniCatalogValidatorBuilder
	{
		/// <summary>
		/// Represents default validator.
		/// </summary>
		public static UniCatalogValidator Default => _instance.Value;

		/// <summary>
		/// Catalog key.
		/// </summary>
		private readonly CatalogKey _catalogKey;

		/// <summary>
		/// Initializes a new instance of the <see cref="UniCatalogValidator"/> class.
		/// </summary>
		/// <param name="catalogKey">Catalog key.</param>
		public UniCatalogValidator(CatalogKey catalogKey)
		{
			_catalogKey = catalogKey;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="UniCatalogValidator" /> class.
		/// </summary>
		public UniCatalogValidator()
			: this(CatalogKey.Default)
		{ }

		/// <inheritdoc />
		/// <remarks>
		/// IUniCatalogValidator.CatalogKey.
		/// </remarks>
		CatalogKey IUniCatalogValidator.CatalogKey => _catalogKey;

		/// <inheritdoc />
		/// <remarks>
		/// IUniCatalogValidator.Validator.
		/// </remarks>
		UniCatalogValidator IUniCatalogValidator.Validator => this;

		/// <inheritdoc />
		/// <remarks>
		/// IUniCatalogValidatorBuilder.RuleForCode
		/// </remarks>
		IRuleBuilder<UniCatalogItemDto, string> IUniCatalogValidatorBuilder.RuleForCode(
			bool withDefaultValidation)
		{
			// Each call adds another rule for Code, so calling it twice makes two rule sets that
			// both run.
			var builder = RuleFor(_ => _.Code);

			// The default rules require a non-empty Code of at most 20 characters, which matches
			// the documented length of Code.
			return withDefaultValidation
				? builder.NotEmpty().MaximumLength(20)
				: builder;
		}

		/// <inheritdoc />
		/// <remarks>
		/// IUniCatalogValidatorBuilder.RuleForValue
		/// </remarks>
		IRuleBuilder<UniCatalogItemDto, string> IUniCatalogValidatorBuilder.RuleForValue(
			bool withDefaultValidation)
		{
			// The default rules require a non-empty Value of at most 100 characters.
			var builder = RuleFor(_ => _.Value);

			return withDefaultValidation
				? builder.NotEmpty().MaximumLength(100)
				: builder;
		}

		/// <inheritdoc />
		/// <remarks>
		/// IUniCatalogValidatorBuilder.RuleForExtraProps
		/// </remarks>
		IRuleBuilderInitial<UniCatalogItemDto, ExtraPropsDictionary?> IUniCatalogValidatorBuilder.RuleForExtraProps()
			=> RuleFor(_ => _.ExtraProps);

		/// <summary>
		/// This is the fallback validator used when no validator is registered for the catalog or
		/// for the default key. It is built lazily, once.
		/// </summary>
		private static readonly Lazy<UniCatalogValidator> _instance = new Lazy<UniCatalogValidator>(() =>
		{
			// It uses the default catalog key and only the default Code and Value rules.
			var validator = new UniCatalogValidator();

			((IUniCatalogValidatorBuilder)validator).RuleForCode(true);
			((IUniCatalogValidatorBuilder)validator).RuleForValue(true);

			return validator;
		});
	}
}
