using System;
using System.Collections.Generic;

namespace Ralrevio.Framework.UniCatalog;

/// <summary>
/// Catalog list.
/// </summary>
internal interface IUniCatalogList
{
    /// <summary>
    /// Checks, whether the catalog is defined.
    /// </summary>
    /// <param name="key">Catalog key.</param>
    /// <returns>
    /// <para><see langword="true" /> - when the catalog is defined;otherwise, <see langword="false" />.</para>
    /// </returns>
    bool IsCatalogDefined(CatalogKey key);

    /// <summary>
    /// Checks, whether the <paramref name="key"/> identifies readonly catalog or not.
    /// </summary>
    /// <param name="key">Catalog key.</param>
    /// <returns>
    /// <para><see langword="true" /> - when the catalog is readonly;otherwise, <see langword="false" />.</para>
    /// </returns>
    bool IsReadOnly(CatalogKey key);

    /// <summary>
    /// Returns all defined catalog keys.
    /// </summary>
    IEnumerable<string> GetCatalogsKeys();

    /// <summary>
    /// Add a data initializer to the catalog.
    /// </summary>
    /// <param name="catalog">Catalog key.</param>
    /// <param name="initializerType">Initializer type.</param>
    /// <param name="initializerInstance">Initializer instance.</param>
    void AddDataInitializer(CatalogKey catalog, Type initializerType, object initializerInstance);

    /// <summary>
    /// Returns cache options provider.
    /// </summary>
    CacheOptionsProvider GetCacheOptionsProvider();
}
