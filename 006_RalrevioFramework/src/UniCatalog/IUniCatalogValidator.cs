namespace Ralrevio.Framework.UniCatalog;

/// <summary>
/// Validator for UniCatalog items.
/// </summary>
internal interface IUniCatalogValidator
{
    /// <summary>
    /// Catalog key.
    /// </summary>
    CatalogKey CatalogKey { get; }

    /// <summary>
    /// Validator.
    /// </summary>
    UniCatalogValidator Validator { get; }
}
