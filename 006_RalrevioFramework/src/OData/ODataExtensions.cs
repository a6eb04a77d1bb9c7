/*
 * Registers the OData batch handler, serializer provider and payload converter as singletons. Also
 * gives EDM type references tests that recognize the framework's TenantId and UserId types, either
 * on their own or as collection element types.
 */
using Ralrevio.Framework.Identity;
using Ralrevio.Framework.Multitenant;
using Ralrevio.Framework.OData.Edm;
using Ralrevio.Framework.OData.Serialization;
using Microsoft.AspNetCore.OData.Batch;
using Microsoft.AspNetCore.OData.Formatter.Serialization;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.OData;
using Microsoft.OData.Edm;
using System.Diagnostics.CodeAnalysis;

namespace Ralrevio.Framework.OData;

/// <summary>
/// Extensions methods for <see cref="IServiceCollection"/>.
/// </summary>
public static class ODataExtensions
{
    /// <summary>
    /// Add necessary OData services.
    /// </summary>
    /// <param name="services">The <see cref="IServiceCollection"/>.</param>
    public static IServiceCollection AddODataRouteServices(this IServiceCollection services)
    {
        // One shared batch handler instance serves all requests.
        services.AddSingleton(new DefaultODataBatchHandler());
        services.AddSingleton<IODataSerializerProvider, RalrevioODataSerializerProvider>();
        services.AddSingleton<ODataPayloadValueConverter, RalrevioPayloadValueConverter>();

        return services;
    }

    /// <summary>
    /// True for a TenantIdEdmTypeReference instance, or for any type reference whose full name
    /// equals TenantId.FullTypeName, ignoring case.
    /// </summary>
    internal static bool IsTenantId(this IEdmTypeReference edmType)
        => edmType is TenantIdEdmTypeReference || TenantId.FullTypeName.Equals(edmType.FullName(), StringComparison.OrdinalIgnoreCase);

    /// <summary>
    /// Same test as IsTenantId, applied to UserId.
    /// </summary>
    internal static bool IsUserId(this IEdmTypeReference edmType)
        => edmType is UserIdEdmTypeReference || UserId.FullTypeName.Equals(edmType.FullName(), StringComparison.OrdinalIgnoreCase);

    /// <summary>
    /// Matches a collection only by its element type's full name; the element is not checked for
    /// being a TenantIdEdmTypeReference.
    /// </summary>
    internal static bool IsTenantIdCollection(this IEdmTypeReference edmType)
        => edmType.TypeKind() == EdmTypeKind.Collection && TenantId.FullTypeName.Equals(edmType.AsCollection().ElementType().FullName(), StringComparison.OrdinalIgnoreCase);

    /// <summary>
    /// Same collection test as IsTenantIdCollection, applied to UserId.
    /// </summary>
    internal static bool IsUserIdCollection(this IEdmTypeReference edmType)
        => edmType.TypeKind() == EdmTypeKind.Collection && UserId.FullTypeName.Equals(edmType.AsCollection().ElementType().FullName(), StringComparison.OrdinalIgnoreCase);
}
