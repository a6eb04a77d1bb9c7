/*
 * Decides whether an invoicing license grants access to an endpoint. The license needs a positive
 * DaysValid and must then pass one of three package rules: trial, Pro without modules, or Flexi
 * covering every requested module.
 */
using Ralrevio.Esw.Base.Domain;
using Ralrevio.Licenses.Types;
using System.Collections.Generic;
using System.Linq;

namespace Ralrevio.Esw.Base.Services.License.Validators
{
    /// <summary>
    /// Validator for invoicing license.
    /// </summary>
    public static class InvoicingLicenseValidator
    {
        /// <summary>
        /// Checks if license is active.
        /// </summary>
        /// <param name="license">ESW license.</param>
        /// <param name="endpointModules">Modules requested by the endpoint.</param>
        /// <returns>True if license is active.</returns>
        public static bool IsActive(ESWLicense license, IEnumerable<InvoicingModule> endpointModules)
        {
            var content = license.GetContent<InvoicingLicenseContent>();

            // Example: a Flexi license with modules {A} and an endpoint needing {A} fails the Pro
            // rule but passes the Flexi rule. An endpoint needing no modules passes for Pro or
            // Flexi, TestLicense passes for any modules, and DaysValid of 0 or less fails first.
            return license.DaysValid > 0
                && (IsTrialLicenseActive(content.Package)
                || IsProLicenseActive(content.Package, endpointModules)
                || IsFlexiLicenseWithModulesActive(content, endpointModules));
        }

        private static bool IsFlexiLicenseWithModulesActive(InvoicingLicenseContent content, IEnumerable<InvoicingModule> modules)
        {
            // All() is true for an empty module list, but that case is already accepted by the Pro
            // rule before this one runs.
            return content.Package == InvoicingPackage.Flexi &&
                modules.All(x => content.Modules.Contains(x));
        }

        private static bool IsProLicenseActive(InvoicingPackage package, IEnumerable<InvoicingModule> modules)
        {
            // Pro and Flexi pass here only when the endpoint names no modules, so a Pro license
            // never passes an endpoint that lists modules.
            return (package == InvoicingPackage.Pro || package == InvoicingPackage.Flexi)
                && !modules.Any();
        }

        private static bool IsTrialLicenseActive(InvoicingPackage package)
        {
            return package == InvoicingPackage.TestLicense;
        }
    }
}
