using Ralrevio.AspNetCore.Authorization;
using Ralrevio.Esw.Base.Domain;
using Ralrevio.Esw.Base.Extensions;
using Ralrevio.Esw.Base.Providers;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Esw.Base.Services.License;
using Ralrevio.Utils;
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Mvc.Filters;
using Microsoft.Extensions.DependencyInjection;
using System;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.LicenseHandlers
{
    /// <summary>
    /// Base class of license handlers.
    /// </summary>
    public abstract class LicenseHandlerBase<TArguments>
        : BeforeLicenseCheckService, ILicenseHandlerBase<TArguments>
    {
        private readonly ILicenseProvider _licenseProvider;

        /// <summary>
        /// Returns <see cref="ESWLicense"/> from current
        /// <see cref="HttpContext"/>.
        /// </summary>
        internal async Task<ESWLicense> GetESWLicenseAsync(HttpContext httpContext)
        {
            var userInfoService = httpContext.RequestServices.GetService<IActiveUserInfoService>();
            var applicationType = httpContext.GetApplicationType();
            var authorizationName = httpContext.User.GetValueFromUserClaims("auth_scheme_name");

            return authorizationName.Equals("JwtAuthorization", StringComparison.InvariantCultureIgnoreCase)
                ? await _licenseProvider.GetLicenseAsync(applicationType, userInfoService.CompanyId)
                : await _licenseProvider.GetLicenseOutsideApplicationContext(applicationType, userInfoService.CompanyId);
        }

        /// <summary>
        ///  Constructor.
        /// </summary>
        /// <param name="clearanceService">License clearance service.</param>
        /// <param name="shouldCheckLicenseService">Service for determining
        /// whether license check should be performed.</param>
        /// <param name="licenseProvider">Service for obtaining license.</param>
        public LicenseHandlerBase(
            ILicenseClearanceService clearanceService,
            IShouldCheckLicenseService shouldCheckLicenseService,
            ILicenseProvider licenseProvider)
            : base(clearanceService, shouldCheckLicenseService)
        {
            _licenseProvider = Check.NotNull(licenseProvider, nameof(licenseProvider));
        }

        /// <summary>
        /// Validates license.
        /// </summary>
        /// <remarks>
        /// If license is not valid exception will be thrown.
        /// </remarks>
        /// <param name="context">Request context.</param>
        /// <param name="arguments">Arguments for licence validation.</param>
        public virtual async Task ValidateLicense(ActionExecutingContext context, TArguments arguments)
        {
            await Validate<Task>(async () => await ValidateLicense(context.HttpContext, arguments), () => Task.CompletedTask);
        }

        internal abstract Task ValidateLicense(HttpContext httpContext, TArguments arguments);
    }
}
