/*
 * Routes TenantId and UserId types, and collections of them, to dedicated serializers, sends every
 * other complex or entity type to RalrevioODataResourceSerializer, and leaves the rest to the base
 * provider. Each serializer is built once per provider and is given the provider itself, so
 * lookups it makes for nested values come back through GetEdmTypeSerializer.
 */
using Ralrevio.Framework.OData.Edm;
using Microsoft.AspNetCore.OData.Formatter.Serialization;
using Microsoft.OData.Edm;
using System;

namespace Ralrevio.Framework.OData.Serialization;

/// <summary>
/// Provides a builtin ODataResourceSerializers in SerializerKind.Untyped flavors.
/// </summary>
/// <remarks>
/// Serializer provider is for creating serializer instances given the type and the serializerKind.
/// The built-in serializer provider IODataSerializerProvider contains factories to create serializers.
/// </remarks>
internal sealed class RalrevioODataSerializerProvider : ODataSerializerProvider
{
    private readonly StrongPrimitiveResourceSetSerializer.TenantId _tenantIdCollectionSerializer;
    private readonly StrongPrimitiveResourceSetSerializer.UserId _userIdCollectionSerializer;
    private readonly RalrevioODataResourceSerializer _ralrevioResourceSerializer;
    private readonly TenantIdODataSerializer _tenantIdSerializer;
    private readonly UserIdODataSerializer _userIdSerializer;

    public RalrevioODataSerializerProvider(
        IServiceProvider serviceProvider)
        : base(serviceProvider)
    {
        // Passing this as the provider means the element serializer the set serializers request is
        // the TenantId or UserId serializer built below.
        _tenantIdCollectionSerializer = new StrongPrimitiveResourceSetSerializer.TenantId(this);
        _userIdCollectionSerializer = new StrongPrimitiveResourceSetSerializer.UserId(this);
        _ralrevioResourceSerializer = new RalrevioODataResourceSerializer(this);
        _tenantIdSerializer = new TenantIdODataSerializer(this);
        _userIdSerializer = new UserIdODataSerializer(this);
    }

    public override IODataEdmTypeSerializer GetEdmTypeSerializer(IEdmTypeReference edmType)
    {
        // The strong-type checks come before the kind check, so a matching type gets its dedicated
        // serializer even if its definition kind is Complex or Entity.
        if (edmType.IsTenantId())
        {
            return _tenantIdSerializer;
        }
        if (edmType.IsUserId())
        {
            return _userIdSerializer;
        }
        if (edmType.IsTenantIdCollection())
        {
            return _tenantIdCollectionSerializer;
        }
        if (edmType.IsUserIdCollection())
        {
            return _userIdCollectionSerializer;
        }

        if (edmType.Definition.TypeKind == EdmTypeKind.Complex ||
            edmType.Definition.TypeKind == EdmTypeKind.Entity)
        {
            return _ralrevioResourceSerializer;
        }

        // Any type not matched above keeps the base provider's serializer.
        return base.GetEdmTypeSerializer(edmType);
    }
}
