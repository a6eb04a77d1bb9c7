/*
 * Writes an enumerable of TenantId or UserId values as one OData resource set. The base class
 * builds the set through CreateResourceSet; each nested subclass fixes ElementType, and every item
 * is written by the serializer the provider returns for that element type. Null or non-enumerable
 * input, a null set and a missing element serializer all end in a SerializationException.
 */
using Ralrevio.Utils;
using Microsoft.AspNetCore.OData.Formatter.Serialization;
using Microsoft.OData;
using Microsoft.OData.Edm;
using System.Collections;
using System.Threading.Tasks;

namespace Ralrevio.Framework.OData.Serialization;

internal abstract class StrongPrimitiveResourceSetSerializer : ODataResourceSetSerializer
{
    protected abstract IEdmTypeReference ElementType { get; }

    public StrongPrimitiveResourceSetSerializer(IODataSerializerProvider serializerProvider)
        : base(serializerProvider)
    { }

    public override async Task WriteObjectInlineAsync(object graph, IEdmTypeReference expectedType, ODataWriter writer, ODataSerializerContext writeContext)
    {
        // A null graph also fails this pattern, so null and a non-enumerable value are both
        // reported as a null resource set.
        if (graph is not IEnumerable enumerableGraph)
        {
            ODataThrowHelper.CannotSerializeNull("ResourceSet");
            return;
        }

        Check.NotNull(expectedType, nameof(expectedType));
        Check.NotNull(writer, nameof(writer));
        Check.NotNull(writeContext, nameof(writeContext));

        ODataResourceSet feed = CreateResourceSet(enumerableGraph, expectedType.AsCollection(), writeContext);
        if (feed == null)
        {
            ODataThrowHelper.CannotSerializeNull("ResourceSet");
            return;
        }

        // With RalrevioODataSerializerProvider this lookup yields TenantIdODataSerializer or
        // UserIdODataSerializer.
        IODataEdmTypeSerializer resourceSerializer = SerializerProvider.GetEdmTypeSerializer(ElementType);
        if (resourceSerializer == null)
        {
            ODataThrowHelper.NoSerializerFound(ElementType.FullName());
            return;
        }

        // Clearing the next-page link means no paging link is written with this set.
        feed.NextPageLink = null;
        await writer.WriteStartAsync(feed).ConfigureAwait(false);

        // Items are written between WriteStartAsync and WriteEndAsync in enumeration order; an
        // empty enumerable produces an empty set.
        foreach (var item in enumerableGraph)
        {
            await resourceSerializer.WriteObjectInlineAsync(item, ElementType, writer, writeContext).ConfigureAwait(false);
        }

        await writer.WriteEndAsync().ConfigureAwait(false);
    }

    internal class TenantId : StrongPrimitiveResourceSetSerializer
    {
        public TenantId(IODataSerializerProvider serializerProvider)
            : base(serializerProvider)
        { }

        protected override IEdmTypeReference ElementType => Edm.TenantIdEdmTypeReference.Instance;
    }

    internal class UserId : StrongPrimitiveResourceSetSerializer
    {
        public UserId(IODataSerializerProvider serializerProvider)
            : base(serializerProvider)
        { }

        protected override IEdmTypeReference ElementType => Edm.UserIdEdmTypeReference.Instance;
    }
}
