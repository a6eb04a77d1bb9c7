using Ralrevio.Esw.Base.Application.LicenseHandlers.Arguments;
using Ralrevio.Esw.Base.Application.LicenseHandlers.Invoicing;
using Ralrevio.Licenses.Types;
using Microsoft.AspNetCore.Mvc.Controllers;
using Microsoft.AspNetCore.Mvc.Filters;
using Microsoft.Extensions.DependencyInjection;
using System;
using System.Linq;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.ActionFilters
{
    /// <summary>
    /// Controller/action filter for license authorization.
    /// </summary>
    public class LicenseRestrictionFilter : Attribute, IAsyncActionFilter
    {
        private readonly Type _licenseHandlerType;
        private readonly InvoicingModule[] _modules;

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="licenseHandlerType">Type of license handler.</param>
        /// <param name="modules">Required modules.</param>
        public LicenseRestrictionFilter(
            Type licenseHandlerType,
            params InvoicingModule[] modules)
        {
            _licenseHandlerType = licenseHandlerType;
            _modules = modules;
        }

        /// <summary>
        /// Controller/action filter for license authorization. If inner filter <see cref="MethodLicenseRestrictionFilter"/>
        /// already exists, license is verified only by this inner filter.
        /// </summary>
        /// <param name="context">Request context.</param>
        /// <param name="next">Delegate next filter.</param>
        public async Task OnActionExecutionAsync(ActionExecutingContext context, ActionExecutionDelegate next)
        {
            if (!context.Filters.OfType<MethodLicenseRestrictionFilter>().Any())
            {
                var handler = (IInvoicingLicenseHandler)context.HttpContext.RequestServices.GetRequiredService(_licenseHandlerType);
                await handler.ValidateLicense(context,
                    new InvoicingLicenseHandlerArgs
                    {
                        Modules = _modules
                    });
            }

            await next();
        }
    }
}
