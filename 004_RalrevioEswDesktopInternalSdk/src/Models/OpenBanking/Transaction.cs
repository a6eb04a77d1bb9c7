using System;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking
{
    /// <summary>
    /// Transakcia zo služby finančný pilot.
    /// </summary>
    public class Transaction
    {
        /// <summary>
        /// Identifikátor účtovný pohyb.
        /// </summary>
        public long Id { get; set; }

        /// <summary>
        /// IBAN účtu transakcie.
        /// </summary>
        public string Iban { get; set; }

        /// <summary>
        /// Dátum platby.
        /// </summary>
        public DateTime PaymentDate { get; set; }

        /// <summary>
        /// Názov partnera platby.
        /// </summary>
        public string PartnerName { get; set; }

        /// <summary>
        /// IBAN partnera platby.
        /// </summary>
        public string PartnerIban { get; set; }

        /// <summary>
        /// Čiastka transakcie - konvertovaná podľa zadania.
        /// </summary>
        public decimal TransactionAmount { get; set; }

        /// <summary>
        /// Mena transakcie - konvertovanej podľa zadania.
        /// </summary>
        public string TransactionAmountCurrency { get; set; }

        /// <summary>
        /// Pôvodná čiastka transakcie.
        /// </summary>
        public decimal? OriginalAmount { get; set; }

        /// <summary>
        /// Pôvodná mena transakcie.
        /// </summary>
        public string OriginalAmountCurrency { get; set; }

        /// <summary>
        /// Kurz v akom bola transakcie konvertovaná.
        /// </summary>
        public decimal? CurrencyExchangeRate { get; set; }

        /// <summary>
        /// Variabilný symbol
        /// </summary>
        public string VariableSymbol { get; set; }

        /// <summary>
        /// Špecifický symbol
        /// </summary>
        public string SpecificSymbol { get; set; }

        /// <summary>
        /// Konštantný symbol
        /// </summary>
        public string ConstantSymbol { get; set; }

        /// <summary>
        /// Referencia platiteľa.
        /// </summary>
        public string PayerReference { get; set; }

        /// <summary>
        /// Informácia pre príjemcu.
        /// </summary>
        public string RemittanceInformation { get; set; }

        /// <summary>
        /// Dodatočné informácie (správa pre partnera).
        /// </summary>
        public string AdditionalInformation { get; set; }

        /// <summary>
        /// Kód bankovej transakcie.
        /// </summary>
        public string BankTransactionCode { get; set; }

        /// <summary>
        ///  Číslo karty
        /// </summary>
        public string CardNumber { get; set; }

        /// <summary>
        /// Identifikácia protistrany transakcie.
        /// </summary>
        public string TradingPartyIdentification { get; set; }

        /// <summary>
        /// Adresa protistrany transakcie.
        /// </summary>
        public string TradingPartyAddress { get; set; }

        /// <summary>
        /// Meno protistrany transakcie.
        /// </summary>
        public string TradingPartyName { get; set; }
    }
}
