/*
 * Async contract that fetches one company's license for a given web application type; the result
 * may be null.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.Licenses;
using System.Threading.Tasks;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;

public interface IRalrevioLicensesClient
{
    Task<License?> GetLicensesAsync(WebApplicationType applicationType, long companyId);
}
