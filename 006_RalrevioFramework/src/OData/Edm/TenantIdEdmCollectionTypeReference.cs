using Microsoft.OData.Edm;

namespace Ralrevio.Framework.OData.Edm;

/// <summary>
/// The EDM collection type reference for <see cref="Multitenant.TenantId"/>.
/// </summary>
internal sealed class TenantIdEdmCollectionTypeReference : IEdmCollectionTypeReference
{
    /// <summary>
    /// Singleton instance of the <see cref="TenantIdEdmCollectionTypeReference"/>.
    /// </summary>
    internal static readonly TenantIdEdmCollectionTypeReference Instance = new();

    /// <summary>
    /// Always points to the single TenantIdEdmCollectionType instance, whose element is the tenant
    /// id reference.
    /// </summary>
    public IEdmType Definition => TenantIdEdmCollectionType.Instance;

    public bool IsNullable => false;
}
