using Ralrevio.Esw.Base.Application.Commands;
using Ralrevio.Esw.Base.Application.LicenseHandlers.Arguments;
using Ralrevio.Esw.Base.Providers;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Esw.Base.Services.License;
using Microsoft.AspNetCore.Mvc.Filters;
using System.Collections.Generic;
using System.Linq;

namespace Ralrevio.Esw.Base.Application.LicenseHandlers.Invoicing
{
    /// <summary>
    /// License handler that performs license validation only if any of
    /// command properties, implementing <see cref="ILicensedPropertyChanged"/>, changed.
    /// </summary>
    public class CommandPropertyValidationLicenseHandler : AllowGetWithLicenseHandler, ICommandPropertyValidationLicenseHandler
    {
        /// <summary>
        ///  Constructor.
        /// </summary>
        /// <param name="clearanceService">License clearance service.</param>
        /// <param name="shouldCheckLicenseService">Service for determining
        /// whether license check should be performed.</param>
        /// <param name="licenseProvider">Service for obtaining license.</param>
        public CommandPropertyValidationLicenseHandler(
            ILicenseClearanceService clearanceService,
            IShouldCheckLicenseService shouldCheckLicenseService,
            ILicenseProvider licenseProvider)
            : base(clearanceService, shouldCheckLicenseService, licenseProvider)
        {
        }

        /// <summary>
        /// Validate license only if any of command properties changed. If action doesn't have any command
        /// validation will skipped.
        /// </summary>
        /// <param name="context">Request context.</param>
        protected override bool ShouldLicenseBeValidated(ActionExecutingContext context)
        {
            return GetCommandsForLicenseValidation(context)
                .Any(x => x.HasLicensedPropertyChanged());
        }

        private IEnumerable<ILicensedPropertyChanged> GetCommandsForLicenseValidation(ActionExecutingContext context)
        {
            return context.ActionArguments.Values.OfType<ILicensedPropertyChanged>();
        }
    }
}
