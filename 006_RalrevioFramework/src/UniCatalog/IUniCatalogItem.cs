using System;

namespace Ralrevio.Framework.UniCatalog;

/// <summary>
/// Interface for catalog item.
/// </summary>
public interface IUniCatalogItem
{
    /// <summary>
    /// Catalog item ID.
    /// </summary>
    Guid Id { get; }

    /// <summary>
    /// Catalog item code.
    /// </summary>
    string Code { get; }

    /// <summary>
    /// Catalog item value.
    /// </summary>
    string Value { get; }

    /// <summary>
    /// Extra catalog properties.
    /// </summary>
    ExtraPropsDictionary ExtraProps { get; }
}
