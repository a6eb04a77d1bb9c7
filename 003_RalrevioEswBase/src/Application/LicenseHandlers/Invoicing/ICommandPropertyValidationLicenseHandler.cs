namespace Ralrevio.Esw.Base.Application.LicenseHandlers.Invoicing
{
    /// <summary>
    /// Invoicing license handler that validates the license only when a licensed command property changed.
    /// </summary>
    public interface ICommandPropertyValidationLicenseHandler : IInvoicingLicenseHandler
    {
    }
}
