using Ralrevio.Esw.Base.Application.Commands;
using Ralrevio.Licenses.Types;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Esw.Base.Services.License;
using Microsoft.AspNetCore.Mvc.Filters;
using System.Collections.Generic;
using System.Linq;

namespace Ralrevio.Esw.Base.Application.LicenseHandlers
{
    /// <summary>
    /// Handler that allows 'GET' requests and validate license based on <see cref="ILicensedPropertyChanged"/> (if property has changed).
    /// </summary>
    /// <seealso cref="Ralrevio.Esw.Base.Application.LicenseHandlers.BasicLicenseHandler" />
    public class CommandPropertyValidationLicenseHandler : AllowGetWithLicenseHandler, ICommandPropertyValidationLicenseHandler
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CommandPropertyValidationLicenseHandler"/> class.
        /// </summary>
        /// <param name="clearanceService">The clearance service.</param>
        /// <param name="shouldCheckLicenseService">The service that determine if license should be checked or not.</param>
        public CommandPropertyValidationLicenseHandler(
            ILicenseClearanceService clearanceService,
            IShouldCheckLicenseService shouldCheckLicenseService)
            : base(clearanceService, shouldCheckLicenseService)
        {
        }

        /// <inheritdoc />
        protected override bool ShouldLicenseBeValidated(ActionExecutingContext context)
        {
            return GetCommandsForLicenseValidation(context).Any(x => x.HasDiscountChanged());
        }

        private IEnumerable<ILicensedPropertyChanged> GetCommandsForLicenseValidation(ActionExecutingContext context)
            => context.ActionArguments.Values.OfType<ILicensedPropertyChanged>();
    }
}
