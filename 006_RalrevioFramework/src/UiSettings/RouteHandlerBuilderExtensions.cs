/*
 * Declares for OpenAPI the status codes the UI settings handlers return: GET gives 200, 204 or
 * 403, and PUT gives 200 or 403.
 */
namespace Ralrevio.Framework.UiSettings;

internal static class RouteHandlerBuilderExtensions
{
    public static RouteHandlerBuilder ProducesGet(this RouteHandlerBuilder builder)
        => builder.Produces(StatusCodes.Status200OK)
        .Produces(StatusCodes.Status204NoContent)
        .Produces(StatusCodes.Status403Forbidden);

    public static RouteHandlerBuilder ProducesPut(this RouteHandlerBuilder builder)
        => builder.Produces(StatusCodes.Status200OK)
        .Produces(StatusCodes.Status403Forbidden);
}
