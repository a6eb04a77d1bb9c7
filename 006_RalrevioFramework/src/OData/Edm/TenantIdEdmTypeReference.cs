using Microsoft.OData.Edm;

namespace Ralrevio.Framework.OData.Edm;

/// <summary>
/// The EDM type reference for <see cref="Multitenant.TenantId"/>.
/// </summary>
internal sealed class TenantIdEdmTypeReference : IEdmTypeReference
{
    /// <summary>
    /// Singleton instance of the <see cref="TenantIdEdmTypeReference"/>.
    /// </summary>
    internal static readonly TenantIdEdmTypeReference Instance = new();

    /// <inheritdoc />
    public bool IsNullable => false;

    /// <inheritdoc />
    public IEdmType Definition => TenantIdEdmType.Instance;
}
