namespace Ralrevio.Esw.Base.Services
{
    /// <summary>
    /// Interface defining a service which receives values of individual Route keys using RouteInfo.
    /// </summary>
    public interface IRouteService
    {
        /// <summary>
        /// Vráti hodnotu kľúča url z konfigurácie pre rout.
        /// </summary>
        object GetRouteKeyValue(string key);
    }
}
