/*
 * Holds one string constant, IKROS, naming a migration system type.
 */
namespace Ralrevio.Esw.Base.Constants
{
    public static class MigrationSystemTypes
    {
        public const string IKROS = "Ralrevio.iRalrevio";
    }
}
