/*
 * Holds the constant path string named ODataPath for the modules namespace.
 */
namespace Ralrevio.Framework.Modules;

internal static class Constants
{
    public const string ODataPath = "api/krosmoduleodata";
}
