using System;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities
{
    /// <summary>
    /// Reprezentuje jeden pokladničný doklad.
    /// </summary>
    public class Receipt : ExportEntity
    {
        /// <summary>
        /// Unikátny identifikátor dokladu.
        /// </summary>
        public string ReceiptUid { get; set; }
        /// <summary>
        /// Pôvodný doklad.
        /// </summary>
        public string OriginalReceipt { get; set; }
        /// <summary>
        /// Variabilný symbol.
        /// </summary>
        public string VariableSymbol { get; set; } = string.Empty;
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
        /// Dátum dodania na účely DPH.
        /// </summary>
        public DateTime DeliveryDate { get; set; }
        /// <summary>
        /// Identifikátor toho, či ide o paušálny výdavok.
        /// </summary>
        public bool IsLumpSumExpense { get; set; }
        /// <summary>
        /// Používa sa v prípade ak <see cref="IsLumpSumExpense"/> je true.
        /// </summary>
        public int? LumpSumExpenseRatio { get; set; }
    }
}
