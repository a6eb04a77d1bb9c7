namespace Ralrevio.Framework.UniCatalog;

/// <summary>
/// Endpoint filter added to every UniCatalog endpoint.
/// </summary>
public interface IUniCatalogEndpointFilter : IEndpointFilter
{
}
