using Ralrevio.Esw.Base.Application.LicenseHandlers.Arguments;
using Ralrevio.Esw.Base.Providers;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Esw.Base.Services.License;
using Ralrevio.Extensions;
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Mvc.Filters;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.LicenseHandlers.Invoicing
{
    /// <summary>
    /// License handler allowing GET methods without license (optionally with white-listed query params.)
    /// </summary>
    public class AllowGetWithLicenseHandler : BasicLicenseHandler
    {
        /// <summary>
        ///  Constructor.
        /// </summary>
        /// <param name="clearanceService">License clearance service.</param>
        /// <param name="shouldCheckLicenseService">Service for determining
        /// whether license check should be performed.</param>
        /// <param name="licenseProvider">Service for obtaining license.</param>
        public AllowGetWithLicenseHandler(
            ILicenseClearanceService clearanceService,
            IShouldCheckLicenseService shouldCheckLicenseService,
            ILicenseProvider licenseProvider)
                : base(clearanceService, shouldCheckLicenseService, licenseProvider)
        {
        }

        /// <summary>
        /// Allows all GET request without license.
        /// </summary>
        /// <param name="context">Request context.</param>
        /// <param name="arguments">Arguments for filter.</param>
        public override async Task ValidateLicense(ActionExecutingContext context, InvoicingLicenseHandlerArgs arguments)
        {
            if (context.HttpContext.Request.Method == "GET")
            {
                if (arguments.WhitelistedQueryParams == null ||
                    IsQueryParamWhitelisted(context.HttpContext, arguments.WhitelistedQueryParams))
                {
                    return;
                }
            }

            if (ShouldLicenseBeValidated(context))
            {
                await base.ValidateLicense(context, arguments);
            }
        }

        /// <summary>
        /// Determines whether license validation should be skipped.
        /// </summary>
        /// <param name="context">Request context.</param>
        protected virtual bool ShouldLicenseBeValidated(ActionExecutingContext context)
        {
            return true;
        }

        private bool IsQueryParamWhitelisted(HttpContext httpContext, IEnumerable<string> whitelistedQueryParams)
        {
            return whitelistedQueryParams
                .Any(x => (!string.IsNullOrEmpty(x) && httpContext.Request.QueryString.HasValue && httpContext.Request.QueryString.Value.Contains(x))
                    || (!httpContext.Request.QueryString.HasValue && x.IsNullOrEmpty()));
        }
    }
}
