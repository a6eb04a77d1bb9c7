/*
 * Payload value converter registered by AddODataRouteServices. Both overrides pass their arguments
 * to the base ODataPayloadValueConverter and return its result unchanged.
 */
using Microsoft.OData;
using Microsoft.OData.Edm;

namespace Ralrevio.Framework.OData;
internal class RalrevioPayloadValueConverter : ODataPayloadValueConverter
{
    public override object ConvertFromPayloadValue(object value, IEdmTypeReference edmTypeReference)
    {
        return base.ConvertFromPayloadValue(value, edmTypeReference);
    }

    public override object ConvertToPayloadValue(object value, IEdmTypeReference edmTypeReference)
    {
        return base.ConvertToPayloadValue(value, edmTypeReference);
    }
}
