/*
 * Fetches the companies tied to a registration id through the shared API proxy, with API failures
 * turned into FileCloudException.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.Companies;
using Ralrevio.Esw.DesktopInternal.Sdk.Options;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Services;

public class RalrevioCompanyClient : RalrevioClientBase, IRalrevioCompanyClient
{
    /// <summary>
    /// Without a type argument the instance type is Undefined, unlike the DigitalOffice default of
    /// the storage and lock clients.
    /// </summary>
    public RalrevioCompanyClient(HttpMessageHandler? httpMessageHandler, RalrevioFileCloudClientOptions options)
        : base(httpMessageHandler, options)
    {
    }

    public RalrevioCompanyClient(HttpClient httpClient)
        : base(httpClient)
    {
    }

    public RalrevioCompanyClient(HttpMessageHandler? httpMessageHandler, RalrevioFileCloudClientOptions options, WebApplicationType webApplicationType)
        : base(httpMessageHandler, options, webApplicationType)
    {
    }

    public RalrevioCompanyClient(HttpClient httpClient, WebApplicationType webApplicationType)
        : base(httpClient, webApplicationType)
    {
    }

    /// <summary>
    /// The application type sent is this parameter, not the instance field, so the type chosen at
    /// construction has no effect on this call.
    /// </summary>
    public async Task<IEnumerable<Company>> GetCompaniesAsync(WebApplicationType webApplicationType,
        string registrationId)
    {
        return await InvokeWithErrorHandling(async () =>
        {
            return await CreateApiService().GetCompaniesAsync((int)webApplicationType, registrationId).ConfigureAwait(false);
        });
    }
}
