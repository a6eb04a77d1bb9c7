/*
 * Fetches the license for a company through the API service. The constructors only forward to the
 * base client. The lookup takes the application type as an argument and does not use the one
 * stored on the instance.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.Licenses;
using Ralrevio.Esw.DesktopInternal.Sdk.Options;
using System.Net.Http;
using System.Threading.Tasks;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Services
{
    public class RalrevioLicensesClient : RalrevioClientBase, IRalrevioLicensesClient
    {
        /// <summary>
        /// Without a webApplicationType argument, the base constructor's own default applies.
        /// </summary>
        public RalrevioLicensesClient(HttpClient httpClient) : base(httpClient)
        {
        }

        public RalrevioLicensesClient(HttpMessageHandler httpMessageHandler, RalrevioFileCloudClientOptions options) : base(httpMessageHandler, options)
        {
        }

        public RalrevioLicensesClient(HttpClient httpClient, WebApplicationType webApplicationType) : base(httpClient, webApplicationType)
        {
        }

        public RalrevioLicensesClient(HttpMessageHandler httpMessageHandler, RalrevioFileCloudClientOptions options, WebApplicationType webApplicationType) : base(httpMessageHandler, options, webApplicationType)
        {
        }

        /// <summary>
        /// The argument, not the instance's WebApplicationType, selects the application sent to the
        /// API, so one client can query licenses for any application type.
        /// </summary>
        public Task<License> GetLicensesAsync(WebApplicationType applicationType, long companyId) =>
            InvokeWithErrorHandling(async () => await CreateApiService().GetLicensesAsync((int)applicationType, companyId).ConfigureAwait(false));
    }
}
