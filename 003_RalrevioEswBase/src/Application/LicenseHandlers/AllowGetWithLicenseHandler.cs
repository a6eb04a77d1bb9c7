using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Mvc.Filters;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Ralrevio.Extensions;
using Ralrevio.Licenses.Types;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Esw.Base.Services.License;

namespace Ralrevio.Esw.Base.Application.LicenseHandlers
{
    /// <summary>
    /// Handler that allows `GET` requests without license validation.
    /// </summary>
    /// <seealso cref="Ralrevio.Esw.Base.Application.LicenseHandlers.BasicLicenseHandler" />
    public class AllowGetWithLicenseHandler : BasicLicenseHandler
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="AllowGetWithLicenseHandler"/> class.
        /// </summary>
        /// <param name="clearanceService">The clearance service.</param>
        /// <param name="shouldCheckLicenseService">
        /// The service that determine if license should be checked or not.
        /// </param>
        public AllowGetWithLicenseHandler(
            ILicenseClearanceService clearanceService,
            IShouldCheckLicenseService shouldCheckLicenseService)
            : base(clearanceService, shouldCheckLicenseService)
        {
        }

        /// <summary>
        /// Validates the license.
        /// </summary>
        /// <param name="context">The context.</param>
        /// <param name="modules">The modules.</param>
        /// <param name="whitelistedQueryParams">The white listed query parameters.</param>
        public override async Task ValidateLicense(
            ActionExecutingContext context,
            IEnumerable<InvoicingModule> modules,
            IEnumerable<string> whitelistedQueryParams = null)
        {
            if (context.HttpContext.Request.Method == "GET")
            {
                if (whitelistedQueryParams is null || IsQueryParamWhitelisted(context.HttpContext, whitelistedQueryParams))
                {
                    return;
                }
            }

            if (ShouldLicenseBeValidated(context))
            {
                await base.ValidateLicense(context, modules, whitelistedQueryParams);
            }
        }

        /// <summary>
        /// Overridable method for decide whether license should be validated or not.
        /// </summary>
        protected virtual bool ShouldLicenseBeValidated(ActionExecutingContext context)
        {
            return true;
        }

        private bool IsQueryParamWhitelisted(HttpContext httpContext, IEnumerable<string> whitelistedQueryParams)
        {
            return whitelistedQueryParams.Any(
                x => (!string.IsNullOrEmpty(x)
                &&
                httpContext.Request.QueryString.HasValue
                && httpContext.Request.QueryString.Value.Contains(x ?? string.Empty)
                ) ||
                (!httpContext.Request.QueryString.HasValue && x.IsNullOrEmpty()));
        }
    }
}
