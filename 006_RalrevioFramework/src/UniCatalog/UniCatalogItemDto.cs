namespace Ralrevio.Framework.UniCatalog
{
	/// <summary>
	/// Catalog item.
	/// </summary>
	/// <remarks>
	/// Normalized <see cref="IUniCatalogItem.Code"/> and <see cref="IUniCatalogItem.Value"/> are ignored to DIP.
	/// </remarks>
	public record UniCatalogItemDto(Guid Id, string Code, string Value, ExtraPropsDictionary? ExtraProps) : IUniCatalogItem
	{
	}
}
