using System;
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities
{
    /// <summary>
    /// Reprezentuje jednu Faktúru.
    /// </summary>
    public class Invoice : ExportEntity
    {
        /// <summary>
        /// Dátum splatnosti.
        /// </summary>
        public DateTime DueDate { get; set; }
        /// <summary>
        /// Identifikátor toho, či ide o paušálny výdavok.
        /// </summary>
        public bool IsLumpSumExpense { get; set; }
        /// <summary>
        /// Zdrojový účet syntetický
        /// </summary>
        public string SyntheticAccount { get; set; } = string.Empty;
        /// <summary>
        /// Nedaňový účet syntetický.
        /// </summary>
        public string NonTaxSyntheticAccount { get; set; } = string.Empty;
        /// <summary>
        /// Analytika.
        /// </summary>
        public string AnalyticalAccount { get; set; } = string.Empty;
        /// <summary>
        /// Nedaňová analytika.
        /// </summary>
        public string NonTaxAnalyticalAccount { get; set; } = string.Empty;
        /// <summary>
        /// Popis v účtovníctve.
        /// </summary>
        public string DescriptionAccounting { get; set; } = string.Empty;
        /// <summary>
        /// Identifikátor toho, či sa na faktúru uplatňuje §7 alebo §7a.
        /// </summary>
        public bool UseParagraph7or7a { get; set; }
        /// <summary>
        /// Typ povinného textu dokumentu.
        /// </summary>
        public MandatoryTextType MandatoryTextType { get; set; }
        /// <summary>
        /// Typ povinného daňového textu dokumentu.
        /// </summary>
        public TaxMandatoryTextType TaxMandatoryTextType { get; set; }
        /// <summary>
        /// Aktuálny stav úhrady.
        /// </summary>
        public PaymentStatus PaymentStatus { get; set; }
        /// <summary>
        /// Identifikátor toho, či ide o zálohovú faktúru.
        /// </summary>
        public bool IsProformaInvoice { get; set; }
        /// <summary>
        /// Dátum dodania na účely DPH.
        /// </summary>
        public DateTime DeliveryDate { get; set; }
        /// <summary>
        /// Stav dane v režime OSS.
        /// </summary>
        public OssTaxState OssTaxState { get; set; }
        /// <summary>
        /// Dátum vytvorenia (na storage)
        /// </summary>
        public DateTimeOffset CreatedTimestamp { get; set; }
        /// <summary>
        /// Povinný text.
        /// </summary>
        public string MandatoryText { get; set; } = string.Empty;
        /// <summary>
        /// Variabilný symbol.
        /// </summary>
        public string VariableSymbol { get; set; } = string.Empty;
    }
}
