namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities
{
    /// <summary>
    /// Model pre cenu používaný pri exporte.
    /// </summary>
    public class BasicPrice
    {
        /// <summary>
        /// Celková cena s DPH.
        /// </summary>
        public decimal TotalPriceInclVat { get; set; }

        /// <summary>
        /// Odpočet zálohy.
        /// </summary>
        public decimal AdvancePaymentDeduction { get; set; }

        /// <summary>
        /// Zaookrúhlenie
        /// </summary>
        public decimal Rounding { get; set; }
    }
}
