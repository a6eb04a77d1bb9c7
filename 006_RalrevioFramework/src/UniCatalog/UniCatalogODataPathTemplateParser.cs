using Ralrevio.Framework.OData;
using Microsoft.AspNetCore.OData.Routing.Parser;
using Microsoft.AspNetCore.OData.Routing.Template;
using Microsoft.OData.Edm;

namespace Ralrevio.Framework.UniCatalog
{
	/// <summary>
	/// Parser of OData route template for Universal Catalog.
	/// </summary>
	/// <seealso cref="ODataPathTemplateParser" />
	internal class UniCatalogODataPathTemplateParser : ODataPathTemplateParser
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="UniCatalogODataPathTemplateParser"/> class.
		/// </summary>
		/// <param name="templateParser">Parser of path templates.</param>
		public UniCatalogODataPathTemplateParser(IODataPathTemplateParser templateParser)
			: base(templateParser)
		{ }

		/// <inheritdoc/>
		public override ODataPathTemplate Parse(
			IEdmModel model,
			string routePrefix,
			string odataEndpointPath)
		{
			// The catalog endpoint route is matched ignoring case and a trailing slash, so
			// "api/uni-catalog/{tenantId}/{catalogKey}/" still matches.
			if (odataEndpointPath is not null &&
				odataEndpointPath.TrimEnd('/')?.Equals(EndpointRouteBuilderExtensions.UniCatalogRouteTemplate, StringComparison.OrdinalIgnoreCase) == true)
			{
				// Every catalog endpoint is parsed as the UniCatalogItem entity set, because the
				// route itself names no entity set.
				return _templateParser.Parse(model, "UniCatalogItem", null);
			}

			// Any other route goes through the default OData parsing.
			return base.Parse(model, routePrefix, odataEndpointPath);
		}
	}
}
