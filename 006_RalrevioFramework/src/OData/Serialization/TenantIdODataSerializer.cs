/*
 * Turns a TenantId into an OData primitive value when a TenantId property or collection item is
 * written; RalrevioODataSerializerProvider returns it for types recognised as TenantId.
 */
using Ralrevio.Framework.Extensions;
using Ralrevio.Framework.Multitenant;
using Microsoft.AspNetCore.OData.Formatter.Serialization;
using Microsoft.OData;
using Microsoft.OData.Edm;

namespace Ralrevio.Framework.OData.Serialization;

/// <summary>
/// OData serializer pre TenatId.
/// </summary>
internal sealed class TenantIdODataSerializer : ODataResourceSerializer
{
    internal TenantIdODataSerializer(IODataSerializerProvider serializerProvider)
        : base(serializerProvider)
    {
    }

    public override ODataValue CreateODataValue(object graph,
        IEdmTypeReference expectedType,
        ODataSerializerContext writeContext)
    {
        // The static TenantId.SerializeAsInt64 switch picks the form: Value passed through
        // ToInt64, or Value as stored. Any other graph, null included, gives null.
        if (graph is TenantId tenantId)
        {
            return TenantId.SerializeAsInt64
                ? new ODataPrimitiveValue(tenantId.Value.ToInt64())
                : new ODataPrimitiveValue(tenantId.Value);
        }

        return null;
    }
}
