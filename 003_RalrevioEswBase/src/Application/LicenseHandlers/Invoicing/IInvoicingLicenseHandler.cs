using Ralrevio.Esw.Base.Application.LicenseHandlers.Arguments;

namespace Ralrevio.Esw.Base.Application.LicenseHandlers.Invoicing
{
    /// <summary>
    /// License handler of invoicing, validating the modules required by an action.
    /// </summary>
    public interface IInvoicingLicenseHandler : ILicenseHandlerBase<InvoicingLicenseHandlerArgs>
    {
    }
}
