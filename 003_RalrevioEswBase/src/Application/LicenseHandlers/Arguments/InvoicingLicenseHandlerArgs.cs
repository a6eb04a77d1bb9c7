/*
 * Carries the required invoicing modules and optional whitelisted query parameters from filters to
 * invoicing license handlers.
 */
using Ralrevio.Licenses.Types;
using System.Collections.Generic;

namespace Ralrevio.Esw.Base.Application.LicenseHandlers.Arguments
{
    public class InvoicingLicenseHandlerArgs
    {
        public IEnumerable<InvoicingModule> Modules { get; set; }
        public IEnumerable<string> WhitelistedQueryParams { get; set; }
    }
}
