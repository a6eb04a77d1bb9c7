namespace Ralrevio.Esw.Contracts.Company.Enums
{
    /// <summary>
    /// Extensions for <see cref="VatPayerType"/>.
    /// </summary>
    public static class VatPayerTypeExtensions
    {
        /// <summary>
        /// Returns true if company is VAT payer.
        /// </summary>
        /// <param name="payerType">Vat payer type.</param>
        public static bool IsVatPayer(this VatPayerType payerType) => payerType == VatPayerType.VatPayer;

        /// <summary>
        /// Returns true if company is non-VAT payer.
        /// </summary>
        /// <param name="payerType">Vat payer type.</param>
        public static bool IsNonVatPayer(this VatPayerType payerType) => 
            (payerType == VatPayerType.EmployeesWithoutVat) ||
            (payerType == VatPayerType.NotRegisteredPayer);

        /// <summary>
        /// Returns true if company is VAT payer.
        /// </summary>
        /// <param name="payerType">Vat payer type.</param>
        public static bool IsVatPayer(this VatPayerType? payerType) => payerType == VatPayerType.VatPayer;

        /// <summary>
        /// Returns true if company is non-VAT payer.
        /// </summary>
        /// <param name="payerType">Vat payer type.</param>
        public static bool IsNonVatPayer(this VatPayerType? payerType) =>
            (payerType == VatPayerType.EmployeesWithoutVat) ||
            (payerType == VatPayerType.NotRegisteredPayer);
    }
}
