using System;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking
{
    /// <summary>
    /// Reprezentuje model, ktorý opisuje stav získania bankového súhlasu.
    /// </summary>
    public class ConsentStatus
    {
        /// <summary>
        /// Dátum keď konsent stratí platnosť.
        /// </summary>
        public DateTime ConsentExpiration { get; set; }

        /// <summary>
        /// Aktuálny stav autorizácie konsentu.
        /// </summary>
        public AuthorizationStatus Status { get; set; }
    }
}
