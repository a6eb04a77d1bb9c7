using System;
using System.Collections.Generic;
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities
{
    /// <summary>
    /// Modeluje spoločné vlastnosti pre Receivedinvoice, Invoice, Receipt.
    /// </summary>
    public class ExportEntity
    {
        /// <summary>
        /// Identifikátor daného zoznamu.
        /// </summary>
        public Guid Id { get; set; }
        /// <summary>
        /// Číslo dokumentu.
        /// </summary>
        public string DocumentNumber { get; set; } = string.Empty;
        /// <summary>
        /// Číselný rad dokumentu.
        /// </summary>
        public string NumberingSequence { get; set; }
        /// <summary>
        /// Poznámka.
        /// </summary>
        public string Note { get; set; } = string.Empty;
        /// <summary>
        /// Informácia o odberateľovi.
        /// </summary>
        public Purchaser Purchaser { get; set; } = new Purchaser();
        /// <summary>
        /// Dátum vyhotovenia.
        /// </summary>
        public DateTime IssueDate { get; set; }
        /// <summary>
        /// Platobný prostriedok
        /// </summary>
        public string PaymentType { get; set; } = string.Empty;
        /// <summary>
        /// Platobný spôsob
        /// </summary>
        public CustomTextFieldSystemType PaymentTypeSystemType { get; set; }
        /// <summary>
        /// Obsahuje informácie o cene.
        /// </summary>
        public BasicPrices Prices { get; set; } = new BasicPrices();
        /// <summary>
        /// Zoznam na ceny z rozpisu DPH.
        /// </summary>
        public IList<VatBreakdown> VatBreakdowns { get; set; } = new List<VatBreakdown>();
        /// <summary>
        /// Typ platiteľa DPH.
        /// </summary>
        public VatPayerType VatPayerType { get; set; }
        /// <summary>
        /// Kategória.
        /// </summary>
        public string Category { get; set; } = string.Empty;
        /// <summary>
        /// Popis.
        /// </summary>
        public string Description { get; set; } = string.Empty;
    }
}
