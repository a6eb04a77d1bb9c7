using Ralrevio.AspNetCore.Exceptions;
using Ralrevio.Esw.Base.Application.Services.Cache;
using Ralrevio.Esw.Base.Extensions;
using Ralrevio.Licenses.Types;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Esw.Base.Services.License;
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Mvc.Filters;
using Microsoft.Extensions.DependencyInjection;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.LicenseHandlers
{
    /// <summary>
    /// Basic license handler without any customization.
    /// </summary>
    /// <seealso cref="Ralrevio.Esw.Base.Application.LicenseHandlers.ILicenseHandler" />
    public class BasicLicenseHandler : BeforeLicenseCheckService, ILicenseHandler
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="BasicLicenseHandler"/> class.
        /// </summary>
        /// <param name="clearanceService">The clearance service.</param>
        /// <param name="shouldCheckLicenseService">The service that determine if license should be checked or not.</param>
        public BasicLicenseHandler(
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
        public virtual async Task ValidateLicense(ActionExecutingContext context, IEnumerable<InvoicingModule> modules, IEnumerable<string> whitelistedQueryParams = null)
        {
            await Validate(
                async () =>
                {
                    await ValidateLicense(context.HttpContext, modules);
                }, () => Task.CompletedTask);
        }

        private async Task ValidateLicense(HttpContext httpContext, IEnumerable<InvoicingModule> modules)
        {
            IActiveUserInfoService activeUserService
                = httpContext.RequestServices.GetService<IActiveUserInfoService>();

            ILicenseCachingService licenseCachingService
                = httpContext.RequestServices.GetService<ILicenseCachingService>();

            var product = httpContext.GetApplicationType();

            var license = await licenseCachingService.GetLicenseAsync(activeUserService.CompanyId, product);

            if (license?.IsActive(modules) == true)
            {
                return;
            }

            throw new PaymentRequiredException();
        }
    }
}
