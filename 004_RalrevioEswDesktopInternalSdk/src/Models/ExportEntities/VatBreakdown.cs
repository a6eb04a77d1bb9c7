namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities
{
    /// <summary>
    /// Model pre rozpisku DPH používane pri exporte.
    /// </summary>
    public class VatBreakdown
    {
        /// <summary>
        /// Sadzba DPH.
        /// </summary>
        public decimal? VatRate { get; set; }
        /// <summary>
        /// Celková cena
        /// </summary>
        public Price LegislativePrice { get; set; } = new Price();

        /// <summary>
        /// Cena bez DPH.
        /// </summary>
        public decimal TotalPrice { get; set; }
        /// <summary>
        /// Cena s DPH.
        /// </summary>
        public decimal TotalPriceInclVat { get; set; }
        /// <summary>
        /// DPH na cene.
        /// </summary>
        public decimal VatTotalPrice { get; set; }
    }
}
