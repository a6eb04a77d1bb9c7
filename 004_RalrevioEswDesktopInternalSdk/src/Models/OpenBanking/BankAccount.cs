namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking
{
    /// <summary>
    /// Reprezentuje bankový účet získaný z open banking API.
    /// </summary>
    public class BankAccount
    {
        /// <summary>
        /// Z API: IBAN
        /// </summary>
        public string Iban { get; set; }

        /// <summary>
        /// Z API: Name
        /// </summary>
        public string Name { get; set; }

        /// <summary>
        /// Z API: Balance
        /// </summary>
        public decimal? Balance { get; set; }

        /// <summary>
        /// Z API: Currency
        /// </summary>
        public string Currency { get; set; }

        /// <summary>
        /// Hlavný účet v rámci banky z API.
        /// </summary>
        public bool IsMain { get; set; }

        /// <summary>
        /// Reprezentuje kód banky, v ktorej je účet daného klienta otvorený.
        /// </summary>
        public string BankCode { get; set; }
    }
}
