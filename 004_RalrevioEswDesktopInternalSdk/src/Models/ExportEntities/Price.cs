namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities
{
    /// <summary>
    /// Nese informácie o cene v jednej mene.
    /// </summary>
    public class Price
    {
        /// <summary>
        /// Celková cena s DPH.
        /// </summary>
        public decimal TotalPriceInclVat { get; set; }
        /// <summary>
        /// TotalPrice bez DPH (Total)
        /// </summary>
        public decimal TotalPrice { get; set; }
        /// <summary>
        /// Celková suma DPH (TotalVat)
        /// </summary>
        public decimal VatTotalPrice { get; set; }
    }
}
