using Microsoft.OData.Edm;

namespace Ralrevio.Framework.OData.Edm;

/// <summary>
/// The EDM type for <see cref="Multitenant.TenantId"/>.
/// </summary>
internal sealed class TenantIdEdmType : IEdmType, IEdmSchemaType
{
    /// <summary>
    /// Singleton instance of the <see cref="TenantIdEdmType"/>.
    /// </summary>
    internal static readonly TenantIdEdmType Instance = new();

    /// <inheritdoc />
    public EdmTypeKind TypeKind => EdmTypeKind.Primitive;

    /// <inheritdoc />
    public EdmSchemaElementKind SchemaElementKind => EdmSchemaElementKind.TypeDefinition;

    /// <inheritdoc />
    public string Namespace => EdmHelper.Namespace;

    /// <inheritdoc />
    public string Name => "TenantId";
}
