using Ralrevio.Framework.Multitenant;

namespace Ralrevio.Framework.UniCatalog
{
    /// <summary>
    /// Information about actual servicing catalog.
    /// </summary>
    /// <param name="TenantId">Actual tenant id.</param>
    /// <param name="CatalogKey">Actual catalog key.</param>
    public record CurrentUniCatalogInfo(TenantId TenantId, CatalogKey CatalogKey);
}
