using Microsoft.OData.Edm;

namespace Ralrevio.Framework.OData.Edm;

/// <summary>
/// The EDM collection type type for <see cref="Identity.UserId"/>.
/// </summary>
internal sealed class UserIdEdmCollectionType : IEdmCollectionType, IEdmSchemaType
{
    /// <summary>
    /// Singleton instance of the <see cref="UserIdEdmCollectionType"/>.
    /// </summary>
    internal static readonly UserIdEdmCollectionType Instance = new();

    /// <summary>
    /// Gets <see cref="UserIdEdmTypeReference.Instance"/>.
    /// </summary>
    public IEdmTypeReference ElementType => UserIdEdmTypeReference.Instance;

    /// <summary>
    /// Reports itself as a collection, while its element type reports Primitive.
    /// </summary>
    public EdmTypeKind TypeKind => EdmTypeKind.Collection;

    public EdmSchemaElementKind SchemaElementKind => EdmSchemaElementKind.TypeDefinition;

    public string Namespace => EdmHelper.Namespace;

    /// <summary>
    /// Together with Namespace this gives the full name
    /// Ralrevio.Framework.OData.Edm.UserIdCollection.
    /// </summary>
    public string Name { get; } = "UserIdCollection";
}
