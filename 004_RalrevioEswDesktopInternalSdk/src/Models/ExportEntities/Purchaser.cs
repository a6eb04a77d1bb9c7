namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities
{
    /// <summary>
    /// Modeluje informácie o odbratelovi alebo kupujúcom.
    /// </summary>
    public class Purchaser
    {
        /// <summary>
        /// Adresa.
        /// </summary>
        public Address Address { get; set; } = new Address();
        /// <summary>
        /// IČO partnera.
        /// </summary>
        public string RegistrationId { get; set; }
        /// <summary>
        /// IČ DPH partnera.
        /// </summary>
        public string TaxId { get; set; }
        /// <summary>
        /// DIČ partnera.
        /// </summary>
        public string VatId { get; set; }
    }
}
