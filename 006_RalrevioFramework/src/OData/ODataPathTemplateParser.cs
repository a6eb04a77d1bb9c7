/*
 * Builds an ODataPathTemplate by delegating to the library's IODataPathTemplateParser. Its second
 * argument is what the library parses as the path, and the third library argument is left at its
 * default. Parse is virtual and the parser field protected, so a subclass can change how templates
 * are built.
 */
using Microsoft.AspNetCore.OData.Routing.Parser;
using Microsoft.AspNetCore.OData.Routing.Template;
using Microsoft.OData.Edm;

namespace Ralrevio.Framework.OData;

/// <summary>
/// Imitates OData parser behaviors to construct
/// <see cref="ODataPathTemplate"/>.
/// </summary>
internal class ODataPathTemplateParser
{
    protected readonly IODataPathTemplateParser _templateParser;

    public ODataPathTemplateParser(IODataPathTemplateParser templateParser)
    {
        _templateParser = templateParser;
    }

    public virtual ODataPathTemplate Parse(IEdmModel model, string routePrefix, string odataEndpointPath)
    {

        return _templateParser.Parse(model, routePrefix, default);
    }
}
