using FluentValidation;

namespace Ralrevio.Framework.UniCatalog;

/// <summary>
/// Builder for catalog item validator.
/// </summary>
public interface IUniCatalogValidatorBuilder
{
    /// <summary>
    /// Sets up a validation rule for catalog item's "value" property.
    /// </summary>
    /// <param name="withDefaultValidation">If <see langword="true"/> defines default validation.</param>
    IRuleBuilder<UniCatalogItemDto, string> RuleForValue(bool withDefaultValidation = false);

    /// <summary>
    /// Sets up a validation rule for catalog item's "code" property.
    /// </summary>
    /// <param name="withDefaultValidation">If <see langword="true"/> defines default validation.</param>
    IRuleBuilder<UniCatalogItemDto, string> RuleForCode(bool withDefaultValidation = false);

    /// <summary>
    /// Sets up a validation rule for catalog item's "extraProps" property.
    /// </summary>
    IRuleBuilderInitial<UniCatalogItemDto, ExtraPropsDictionary> RuleForExtraProps();
}
