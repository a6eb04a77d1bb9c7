/*
 * License handler that lets a request through only when a license exists for the caller's company
 * and application type and is active for the requested invoicing modules. Otherwise it throws
 * PaymentRequiredException. The base class's public ValidateLicense wraps the HttpContext-level
 * override below in its Validate call. IsLicenseActive is protected so subclasses can test the
 * license without throwing.
 */
using Ralrevio.AspNetCore.Exceptions;
using Ralrevio.Esw.Base.Application.LicenseHandlers.Arguments;
using Ralrevio.Esw.Base.Domain;
using Ralrevio.Esw.Base.Providers;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Esw.Base.Services.License;
using Ralrevio.Esw.Base.Services.License.Validators;
using Microsoft.AspNetCore.Http;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.LicenseHandlers.Invoicing
{
    /// <summary>
    /// Basic license handler.
    /// </summary>
    public class BasicLicenseHandler : LicenseHandlerBase<InvoicingLicenseHandlerArgs>, IInvoicingLicenseHandler
    {
        /// <summary>
        ///  Constructor.
        /// </summary>
        /// <param name="clearanceService">License clearance service.</param>
        /// <param name="shouldCheckLicenseService">Service for determining
        /// whether license check should be performed.</param>
        /// <param name="licenseProvider">Service for obtaining license.</param>
        public BasicLicenseHandler(
            ILicenseClearanceService clearanceService,
            IShouldCheckLicenseService shouldCheckLicenseService,
            ILicenseProvider licenseProvider)
            : base(clearanceService, shouldCheckLicenseService, licenseProvider)
        {
        }

        internal override async Task ValidateLicense(HttpContext httpContext, InvoicingLicenseHandlerArgs arguments)
        {
            // Returning normally lets the calling filter continue to next and the action.
            if (await IsLicenseActive(httpContext, arguments))
            {
                return;
            }

            // Also reached when no license was found, since IsLicenseActive returns false then.
            throw new PaymentRequiredException();
        }

        protected async Task<bool> IsLicenseActive(HttpContext httpContext, InvoicingLicenseHandlerArgs arguments)
        {
            ESWLicense license = await GetESWLicenseAsync(httpContext);
            // The null check short-circuits, so the validator never receives a null license;
            // arguments.Modules is passed through unchanged.
            return license != null && InvoicingLicenseValidator.IsActive(license, arguments.Modules);
        }
    }
}
