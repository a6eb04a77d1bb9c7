namespace Ralrevio.Esw.DesktopInternal.Sdk.Enums
{
    /// <summary>
    /// Type of VAT payer.
    /// </summary>
    public enum VatPayerType
    {
        /// <summary>
        /// Non-payer.
        /// </summary>
        NonPayer = 0,

        /// <summary>
        /// Payer.
        /// </summary>
        Payer = 1,

        /// <summary>
        /// Registered vat payer of 7.par.
        /// </summary>
        RegisteredVatPayer7 = 2
    }
}
