namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities
{
    /// <summary>
    /// Model pre Adresu používanú pri exportoch.
    /// </summary>
    public class Address
    {
        /// <summary>
        /// Obchodný názov partnera
        /// </summary>
        public string BusinessName { get; set; }

        /// <summary>
        /// Meno.
        /// </summary>
        public string ContactName { get; set; }

        /// <summary>
        /// Ulica.
        /// </summary>
        public string Street { get; set; }

        /// <summary>
        /// PSČ
        /// </summary>
        public string PostCode { get; set; }

        /// <summary>
        /// Mesto.
        /// </summary>
        public string City { get; set; }

        /// <summary>
        /// Krajina
        /// </summary>
        public string Country { get; set; }
    }
}
