/*
 * Throws SerializationException for the OData serializers, naming either the value that was null
 * or the element type that has no serializer; DoesNotReturn lets nullable flow analysis treat each
 * call as an exit.
 */
using System.Diagnostics.CodeAnalysis;
using System.Runtime.Serialization;

namespace Ralrevio.Framework.OData;

/// <summary>
/// Helper methods for throwing OData serialization exceptions.
/// </summary>
internal static class ODataThrowHelper
{
    [DoesNotReturn]
    internal static void CannotSerializeNull(string parameterName)
    {
        throw new SerializationException("Cannot serialize null " + parameterName + ".");
    }

    [DoesNotReturn]
    internal static void NoSerializerFound(string elementType)
    {
        throw new SerializationException("No serializer was found for element type " + elementType + ".");
    }
}
