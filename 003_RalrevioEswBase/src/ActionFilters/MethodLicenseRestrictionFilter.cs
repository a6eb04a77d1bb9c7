using Ralrevio.Esw.Base.Application.LicenseHandlers.Arguments;
using Ralrevio.Esw.Base.Application.LicenseHandlers.Invoicing;
using Ralrevio.Licenses.Types;
using Microsoft.AspNetCore.Mvc.Controllers;
using Microsoft.AspNetCore.Mvc.Filters;
using System;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.ActionFilters
{
    /// <summary>
    /// Controller/action filter for license authorization.
    /// </summary>
    public class MethodLicenseRestrictionFilter : Attribute, IAsyncActionFilter
    {
        private readonly Type _licenseHandlerType;
        private readonly string[] _queryParamsWhitelist;
        private readonly InvoicingModule[] _modules;

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="licenseHandlerType">Type of license handler.</param>
        /// <param name="queryParamsWhitelist">White-listed query params.</param>
        /// <param name="modules">Required modules.</param>
        public MethodLicenseRestrictionFilter(
            Type licenseHandlerType,
            string[] queryParamsWhitelist,
            params InvoicingModule[] modules)
        {
            _licenseHandlerType = licenseHandlerType;
            _queryParamsWhitelist = queryParamsWhitelist;
            _modules = modules;
        }

        /// <summary>
        /// Decide based on license if user can can execute action.
        /// </summary>
        /// <param name="context">Request context.</param>
        /// <param name="next">Delegate other filters.</param>
        public async Task OnActionExecutionAsync(ActionExecutingContext context, ActionExecutionDelegate next)
        {
            var licenseHandler = (IInvoicingLicenseHandler)context.HttpContext.RequestServices.GetService(_licenseHandlerType);
            await licenseHandler.ValidateLicense(context,
                new InvoicingLicenseHandlerArgs
                {
                    Modules = _modules,
                    WhitelistedQueryParams = _queryParamsWhitelist
                });

            await next();
        }
    }
}
