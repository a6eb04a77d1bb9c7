using Ralrevio.Esw.DesktopInternal.Sdk.Enums;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities
{
    /// <summary>
    /// Model pre celkové ceny používane pri exportoch.
    /// </summary>
    public class BasicPrices
    {
        /// <summary>
        /// Ceny v základnej mene.
        /// </summary>
        public BasicPrice Legislative { get; set; } = new BasicPrice();

        /// <summary>
        /// Ceny v mene v akej je vystavený dokument.
        /// </summary>
        public BasicPrice Document { get; set; } = new BasicPrice();

        /// <summary>
        /// Mena dokumentu.
        /// </summary>
        public string Currency { get; set; } = string.Empty;

        /// <summary>
        /// Kurz v akom boli prepočítané hodnoty.
        /// </summary>
        public decimal ExchangeRate { get; set; }
    }
}
