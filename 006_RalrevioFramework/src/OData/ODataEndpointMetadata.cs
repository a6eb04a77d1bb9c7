/*
 * Explicit OData route prefix and entity name that an endpoint carries as metadata.
 */
namespace Ralrevio.Framework.OData;

internal record ODataEndpointMetadata(string ODataPath, string EntityName);
