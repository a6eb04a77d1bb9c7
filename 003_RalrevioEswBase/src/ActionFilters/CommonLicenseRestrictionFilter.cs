/*
 * Action filter attribute that, before an action runs, resolves a license handler of a type fixed
 * at construction from the request's services and has it validate the license with default
 * arguments. The constructor rejects handler types that cannot be treated as
 * ILicenseHandlerBase<object>, so the cast in OnActionExecutionAsync holds. A handler that throws
 * stops the filter before next is invoked, so the action never runs.
 */
using Ralrevio.Esw.Base.Application.LicenseHandlers;
using Ralrevio.Esw.Base.Properties;
using Ralrevio.Utils;
using Microsoft.AspNetCore.Mvc.Controllers;
using Microsoft.AspNetCore.Mvc.Filters;
using Microsoft.Extensions.DependencyInjection;
using System;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.ActionFilters
{
    /// <summary>
    /// Common action filter for license validation.
    /// </summary>
    public class CommonLicenseRestrictionFilter : Attribute, IAsyncActionFilter
    {
        private readonly Type _licenseHandlerType;

        private Type CheckLicenseHandlerType(Type licenseHandlerType, string paramName)
        {
            Type licenseHandlerInterface = typeof(ILicenseHandlerBase<object>);

            // IsAssignableFrom returns false for a null type, so a null argument also ends here
            // with ArgumentException.
            if (!licenseHandlerInterface.IsAssignableFrom(licenseHandlerType))
            {
                throw new ArgumentException(string.Format(Resources.ArgumentException_MandatoryInterface,
                    licenseHandlerInterface.Name), paramName);
            }

            return Check.NotNull(licenseHandlerType, paramName);
        }

        public CommonLicenseRestrictionFilter(Type licenseHandlerType)
        {
            _licenseHandlerType = CheckLicenseHandlerType(licenseHandlerType, nameof(licenseHandlerType));
        }

        /// <summary>
        /// Action that calls license handler.
        /// </summary>
        /// <param name="context">Request context.</param>
        /// <param name="next">Delegate next filter.</param>
        public async Task OnActionExecutionAsync(ActionExecutingContext context, ActionExecutionDelegate next)
        {

            // GetRequiredService throws when the type is not registered in the container, instead
            // of returning null.
            var handler = (ILicenseHandlerBase<object>)context.HttpContext.RequestServices.GetRequiredService(_licenseHandlerType);
            // Passes default, which is null here, so the handler gets no module or whitelist data.
            await handler.ValidateLicense(context, default);

            await next();
        }
    }
}
