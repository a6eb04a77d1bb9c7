namespace Ralrevio.Esw.Contracts.Company.Enums;

/// <summary>
/// VAT registration of a company.
/// </summary>
public enum VatPayerType
{
    /// <summary>
    /// Registered VAT payer.
    /// </summary>
    VatPayer,

    /// <summary>
    /// Not registered for VAT.
    /// </summary>
    NotRegisteredPayer,

    /// <summary>
    /// Employees without VAT.
    /// </summary>
    EmployeesWithoutVat,
}
