/*
 * Rewrites the select-expand plan built by the base OData resource serializer. Selected properties
 * whose EDM type is recognised as TenantId, UserId or a collection of either are moved from the
 * complex set into the structural set and re-typed with the matching singleton EDM type reference,
 * so they are written as plain values rather than nested resources.
 * RalrevioODataSerializerProvider hands this serializer out for complex and entity types.
 */
using Microsoft.AspNetCore.OData.Formatter.Serialization;
using Microsoft.OData.UriParser;

namespace Ralrevio.Framework.OData.Serialization;

/// <summary>
/// Resource serializer for dealing with strongly typed primitive values (like string
/// backed value type) using the OData library.
/// </summary>
internal sealed class RalrevioODataResourceSerializer : ODataResourceSerializer
{
    public RalrevioODataResourceSerializer(IODataSerializerProvider serializerProvider)
        : base(serializerProvider)
    { }

    /// <summary>
    /// A null base node, or one whose complex-property set is null, is returned unchanged; any
    /// other node is adjusted in place before it is returned.
    /// </summary>
    public override SelectExpandNode CreateSelectExpandNode(Microsoft.AspNetCore.OData.Formatter.ResourceContext resourceContext)
    {
        SelectExpandNode node = base.CreateSelectExpandNode(resourceContext);

        if (node?.SelectedComplexProperties != null)
        {
            AdjustSelectExpandNodeForStrongPrimitiveTypes(node, resourceContext.StructuredType);
        }

        return node;
    }

    private static void AdjustSelectExpandNodeForStrongPrimitiveTypes(
        SelectExpandNode node,
        Microsoft.OData.Edm.IEdmStructuredType declaringType)
    {
        var complexPropertiesToRemove = new System.Collections.Generic.List<Microsoft.OData.Edm.IEdmStructuralProperty>();

        // Example: a selected complex property OwnerId whose type is recognised as UserId yields a
        // new structural property OwnerId typed with UserIdEdmTypeReference, and OwnerId is queued
        // for removal from the complex set; properties of any other type leave newProperty null
        // and stay complex.
        foreach (var complexProperty in node.SelectedComplexProperties)
        {
            Microsoft.OData.Edm.EdmStructuralProperty newProperty = null;
            var ep = complexProperty.Key;
            if (ep.Type.IsTenantId())
            {
                // The declaring type and property name are kept, so only the EDM type of the
                // written property changes.
                newProperty = new Microsoft.OData.Edm.EdmStructuralProperty(
                    declaringType,
                    ep.Name,
                    Edm.TenantIdEdmTypeReference.Instance);
            }
            else if (ep.Type.IsTenantIdCollection())
            {
                newProperty = new Microsoft.OData.Edm.EdmStructuralProperty(
                    declaringType,
                    ep.Name,
                    Edm.TenantIdEdmCollectionTypeReference.Instance);
            }
            else if (ep.Type.IsUserId())
            {
                newProperty = new Microsoft.OData.Edm.EdmStructuralProperty(
                    declaringType,
                    ep.Name,
                    Edm.UserIdEdmTypeReference.Instance);
            }
            else if (ep.Type.IsUserIdCollection())
            {
                newProperty = new Microsoft.OData.Edm.EdmStructuralProperty(
                    declaringType,
                    ep.Name,
                    Edm.UserIdEdmCollectionTypeReference.Instance);
            }

            // The structural set is created at most once per node, and every replacement found in
            // this loop is then added to it.
            if (newProperty != null)
            {
                // The base leaves the structural set null when no structural property is selected,
                // and its setter is not public.
                if (node.SelectedStructuralProperties == null)
                {
                    typeof(SelectExpandNode).GetProperty(nameof(SelectExpandNode.SelectedStructuralProperties))
                        .SetValue(node, new System.Collections.Generic.HashSet<Microsoft.OData.Edm.IEdmStructuralProperty>());
                }

                node.SelectedStructuralProperties.Add(newProperty);
                complexPropertiesToRemove.Add(ep);
            }
        }

        // Removal waits until after the loop because changing SelectedComplexProperties while it
        // is being enumerated would break the foreach.
        foreach (var property in complexPropertiesToRemove)
        {
            node.SelectedComplexProperties.Remove(property);
        }
    }
}
