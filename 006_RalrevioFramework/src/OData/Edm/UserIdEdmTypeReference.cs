using Microsoft.OData.Edm;

namespace Ralrevio.Framework.OData.Edm;

/// <summary>
/// The EDM type reference for <see cref="Identity.UserId"/>.
/// </summary>
internal sealed class UserIdEdmTypeReference : IEdmTypeReference
{
    /// <summary>
    /// Singleton instance of the <see cref="UserIdEdmTypeReference"/>.
    /// </summary>
    internal static readonly UserIdEdmTypeReference Instance = new();

    /// <inheritdoc />
    public bool IsNullable => false;

    /// <inheritdoc />
    public IEdmType Definition => UserIdEdmType.Instance;
}
