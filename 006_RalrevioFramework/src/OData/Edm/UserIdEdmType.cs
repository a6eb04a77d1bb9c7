using Microsoft.OData.Edm;

namespace Ralrevio.Framework.OData.Edm;

/// <summary>
/// The EDM type for <see cref="Identity.UserId"/>.
/// </summary>
internal sealed class UserIdEdmType : IEdmType, IEdmSchemaType
{
    /// <summary>
    /// Singleton instance of the <see cref="UserIdEdmType"/>.
    /// </summary>
    internal static readonly UserIdEdmType Instance = new();

    /// <inheritdoc />
    public EdmTypeKind TypeKind => EdmTypeKind.Primitive;

    /// <inheritdoc />
    public EdmSchemaElementKind SchemaElementKind => EdmSchemaElementKind.TypeDefinition;

    /// <inheritdoc />
    public string Namespace => EdmHelper.Namespace;

    /// <inheritdoc />
    public string Name => "UserId";
}
