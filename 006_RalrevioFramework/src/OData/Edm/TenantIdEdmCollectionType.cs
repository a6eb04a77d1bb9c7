using Microsoft.OData.Edm;

namespace Ralrevio.Framework.OData.Edm;

/// <summary>
/// The EDM collection type type for <see cref="Multitenant.TenantId"/>.
/// </summary>
internal sealed class TenantIdEdmCollectionType : IEdmCollectionType, IEdmSchemaType
{
    /// <summary>
    /// Singleton instance of the <see cref="TenantIdEdmCollectionType"/>.
    /// </summary>
    internal static readonly TenantIdEdmCollectionType Instance = new();

    /// <summary>
    /// Every element refers to the single shared TenantIdEdmTypeReference.
    /// </summary>
    public IEdmTypeReference ElementType => TenantIdEdmTypeReference.Instance;

    public EdmTypeKind TypeKind => EdmTypeKind.Collection;

    public EdmSchemaElementKind SchemaElementKind => EdmSchemaElementKind.TypeDefinition;

    /// <summary>
    /// Together with Name this gives the full name Ralrevio.Framework.OData.Edm.TenantIdCollection,
    /// as used in error messages.
    /// </summary>
    public string Namespace => EdmHelper.Namespace;

    public string Name { get; } = "TenantIdCollection";
}
