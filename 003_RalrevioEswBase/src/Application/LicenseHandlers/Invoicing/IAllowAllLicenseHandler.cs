namespace Ralrevio.Esw.Base.Application.LicenseHandlers.Invoicing
{
    /// <summary>
    /// Invoicing license handler that allows every action.
    /// </summary>
    public interface IAllowAllLicenseHandler : IInvoicingLicenseHandler
    {
    }
}
