/*
 * Shared string constants: an EDM namespace and a postfix for collection names.
 */
namespace Ralrevio.Framework.OData.Edm;

internal static class EdmHelper
{
    internal const string Namespace = "Ralrevio.Framework.OData.Edm";
    internal const string CollectionPostfix = "Collection";
}
