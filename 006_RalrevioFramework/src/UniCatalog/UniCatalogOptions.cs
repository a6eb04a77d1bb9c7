namespace Ralrevio.Framework.UniCatalog
{
	/// <summary>
	/// Provides configuration settings for the Universal Catalog module.
	/// </summary>
	public sealed class UniCatalogOptions
	{
		/// <summary>
		/// Gets or sets the OpenAPI tag used to group Universal Catalog endpoints in API explorers or documentation tools.
		/// </summary>
		public string OpenApiTag { get; set; } = "Universal Catalog";

		/// <summary>
		/// Gets or sets a value indicating whether unknown catalogs can be queried.
		/// If set to <c>true</c>, the system will allow access to catalog items from catalogs that are not explicitly defined in the catalog list.
		/// If set to <c>false</c>, only predefined catalogs are accessible.
		/// </summary>
		public bool AllowUnknownCatalogs { get; set; } = true;
	}
}
