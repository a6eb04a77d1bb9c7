/*
 * Reads and changes per-user document rights for a company through the shared API proxy: rights
 * are set from a UserRights value or from an invitation, removed by user id or by e-mail address,
 * and read for one document or for the whole company. Every method sends the instance's
 * application type as an integer and turns API errors into FileCloudException.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;
using Ralrevio.Esw.DesktopInternal.Sdk.Models;
using Ralrevio.Esw.DesktopInternal.Sdk.Options;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Services;

public class RalrevioDocumentRightsClient : RalrevioClientBase, IRalrevioDocumentRightsClient
{
    public RalrevioDocumentRightsClient(HttpMessageHandler? httpMessageHandler, RalrevioFileCloudClientOptions options)
        : base(httpMessageHandler, options, WebApplicationType.DigitalOffice)
    {
    }

    public RalrevioDocumentRightsClient(HttpMessageHandler? httpMessageHandler, RalrevioFileCloudClientOptions options, WebApplicationType webApplicationType)
        : base(httpMessageHandler, options, webApplicationType)
    {
    }

    /// <summary>
    /// The HttpClient-only constructor leaves the type Undefined, while the handler-only one picks
    /// DigitalOffice, so the two construction paths send different values.
    /// </summary>
    public RalrevioDocumentRightsClient(HttpClient httpClient)
        : base(httpClient)
    {
    }

    public RalrevioDocumentRightsClient(HttpClient httpClient, WebApplicationType webApplicationType)
        : base(httpClient, webApplicationType)
    {
    }

    /// <summary>
    /// Overloaded by the third argument: a UserRights value here, a DocumentRightsInvitation
    /// further down; both go to an API method named SetDocumentRights.
    /// </summary>
    public async Task SetUserRightsForDocument(long companyId, Guid documentId, UserRights userRights)
    {
        await InvokeWithErrorHandling(async () =>
        {
            await CreateApiService().SetDocumentRights((int)WebApplicationType, companyId, documentId, userRights)
                .ConfigureAwait(false);
        });
    }

    /// <summary>
    /// Unlike GetAllUserRightsForDocument, this returns one DocumentRights object rather than a
    /// list of UserRights.
    /// </summary>
    public async Task<DocumentRights> GetUserRightsForDocument(long companyId, Guid documentId)
    {
        return await InvokeWithErrorHandling(async () =>
        {
            return await CreateApiService().GetUserRightsForDocument((int)WebApplicationType, companyId, documentId)
                .ConfigureAwait(false);
        });
    }

    /// <summary>
    /// Takes only the company id, so no document filter is applied here.
    /// </summary>
    public async Task<IEnumerable<DocumentRights>> GetAllUsersDocumentRights(long companyId)
    {
        return await InvokeWithErrorHandling(async () =>
        {
            return await CreateApiService().GetAllUsersDocumentRights((int)WebApplicationType, companyId)
                .ConfigureAwait(false);
        });
    }

    /// <summary>
    /// Calls the API method GetAllUsersWithRightsForDocument, whose name differs from this
    /// wrapper's.
    /// </summary>
    public async Task<IEnumerable<UserRights>> GetAllUserRightsForDocument(long companyId, Guid documentId)
    {
        return await InvokeWithErrorHandling(async () =>
        {
            return await CreateApiService().GetAllUsersWithRightsForDocument((int)WebApplicationType, companyId, documentId)
                .ConfigureAwait(false);
        });
    }

    /// <summary>
    /// Removal by numeric user id; the overload below removes by e-mail string, and both reach API
    /// methods named RemoveDocumentRights.
    /// </summary>
    public async Task RemoveUserRightsForDocument(long companyId, Guid documentId, long userId)
    {
        await InvokeWithErrorHandling(async () =>
        {
            await CreateApiService().RemoveDocumentRights((int)WebApplicationType, companyId, documentId, userId)
                .ConfigureAwait(false);
        });
    }

    public async Task SetUserRightsForDocument(long companyId, Guid documentId, DocumentRightsInvitation invitation)
    {
        await InvokeWithErrorHandling(async () =>
        {
            await CreateApiService().SetDocumentRights((int)WebApplicationType, companyId, documentId, invitation)
                .ConfigureAwait(false);
        });
    }

    public async Task RemoveUserRightsForDocument(long companyId, Guid documentId, string userEmail)
    {
        await InvokeWithErrorHandling(async () =>
        {
            await CreateApiService().RemoveDocumentRights((int)WebApplicationType, companyId, documentId, userEmail)
                .ConfigureAwait(false);
        });
    }
}
