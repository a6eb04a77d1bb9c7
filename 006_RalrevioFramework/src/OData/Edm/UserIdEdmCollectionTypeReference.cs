using Microsoft.OData.Edm;

namespace Ralrevio.Framework.OData.Edm;

/// <summary>
/// The EDM collection type reference for <see cref="Identity.UserId"/>.
/// </summary>
internal sealed class UserIdEdmCollectionTypeReference : IEdmCollectionTypeReference
{
    /// <summary>
    /// Singleton instance of the <see cref="UserIdEdmCollectionTypeReference"/>.
    /// </summary>
    internal static readonly UserIdEdmCollectionTypeReference Instance = new();

    /// <summary>
    /// Always points to the single UserIdEdmCollectionType instance, whose element is the user id
    /// reference.
    /// </summary>
    public IEdmType Definition => UserIdEdmCollectionType.Instance;

    public bool IsNullable => false;
}
