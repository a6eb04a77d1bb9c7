/*
 * Turns a UserId into an OData primitive value when a UserId property or collection item is
 * written; RalrevioODataSerializerProvider returns it for types recognised as UserId.
 */
using Ralrevio.Framework.Extensions;
using Ralrevio.Framework.Identity;
using Microsoft.AspNetCore.OData.Formatter.Serialization;
using Microsoft.OData;
using Microsoft.OData.Edm;

namespace Ralrevio.Framework.OData.Serialization;

/// <summary>
/// OData serializer pre UserId.
/// </summary>
internal sealed class UserIdODataSerializer : ODataResourceSerializer
{
    internal UserIdODataSerializer(IODataSerializerProvider serializerProvider)
        : base(serializerProvider)
    {
    }

    public override ODataValue CreateODataValue(object graph,
        IEdmTypeReference expectedType,
        ODataSerializerContext writeContext)
    {
        // The static UserId.SerializeAsInt64 switch picks the form: Value passed through ToInt64,
        // or Value as stored. Any other graph, null included, gives null.
        if (graph is UserId userId)
        {
            return UserId.SerializeAsInt64
                ? new ODataPrimitiveValue(userId.Value.ToInt64())
                : new ODataPrimitiveValue(userId.Value);
        }

        return null;
    }
}
