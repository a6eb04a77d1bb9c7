/*
 * Lets a request through only when the caller's ESW license has a positive number of valid days,
 * and otherwise throws PaymentRequiredException. The license comes from the base class's
 * GetESWLicenseAsync. The arguments object is not read here.
 */
using Ralrevio.AspNetCore.Exceptions;
using Ralrevio.Esw.Base.Providers;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Esw.Base.Services.License;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.Caching.Distributed;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Options;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.LicenseHandlers
{
    /// <inheritdoc />
    public class DaysValidLicenseHandler : LicenseHandlerBase<object>
    {
        /// <inheritdoc />
        public DaysValidLicenseHandler(
            ILicenseClearanceService clearanceService,
            IShouldCheckLicenseService shouldCheckLicenseService,
            ILicenseProvider licenseProvider)
            : base(clearanceService, shouldCheckLicenseService, licenseProvider)
        {
        }

        /// <inheritdoc />
        internal async override Task ValidateLicense(HttpContext httpContext, object arguments)
        {
            var license = await GetESWLicenseAsync(httpContext);
            // A null license makes this comparison false, so a missing license ends in the same
            // exception as zero or negative days.
            if (license?.DaysValid > 0)
            {
                return;
            }

            throw new PaymentRequiredException();
        }
    }
}
