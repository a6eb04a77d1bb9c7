/*
 * Asks the API to copy documents on the server, either by document id or from a source URI, into a
 * destination folder with caller-given metadata. Constructors without an explicit type use
 * DigitalOffice, whose integer value goes with every request, and API failures surface as
 * FileCloudException.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;
using Ralrevio.Esw.DesktopInternal.Sdk.Models;
using Ralrevio.Esw.DesktopInternal.Sdk.Options;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Services;

public class RalrevioCloudStorage : RalrevioClientBase, IRalrevioCloudStorage
{
    public RalrevioCloudStorage(HttpMessageHandler? httpMessageHandler, RalrevioFileCloudClientOptions options)
        : base(httpMessageHandler, options, WebApplicationType.DigitalOffice)
    {
    }

    public RalrevioCloudStorage(HttpClient httpClient)
        : base(httpClient, WebApplicationType.DigitalOffice)
    {
    }

    public RalrevioCloudStorage(HttpMessageHandler? httpMessageHandler, RalrevioFileCloudClientOptions options, WebApplicationType webApplicationType)
        : base(httpMessageHandler, options, webApplicationType)
    {
    }

    public RalrevioCloudStorage(HttpClient httpClient, WebApplicationType webApplicationType)
        : base(httpClient, webApplicationType)
    {
    }

    /// <summary>
    /// metaData is an arbitrary object serialized with camel-case property names; nothing comes
    /// back, so success shows only as the absence of an exception.
    /// </summary>
    public async Task CopyDocuments(long companyId, int entityType, Guid documentId, string destinationPath, object metaData)
    {
         await InvokeWithErrorHandling(async () =>
        {
            await CreateApiService().CopyDocuments((int)WebApplicationType, companyId, entityType, documentId,  new CopyCommand
            {
                DestinationFolderPath = destinationPath,
                MetaData = metaData
            }).ConfigureAwait(false);
        });
    }
    public async Task CopyDocumentFromUri(long companyId, int entityType, string sourceDocumentUri, string destinationPath, object metaData)
    {
        await InvokeWithErrorHandling(async () =>
        {
            // The source URI is passed as a plain string inside the command body, whereas
            // CopyDocuments names the document by id in its own argument.
            await CreateApiService().CopyDocumentFromUri((int)WebApplicationType, companyId, entityType,
                new CopyFromUriCommand
                {
                    DestinationFolderPath = destinationPath,
                    MetaData = metaData,
                    SourceUri = sourceDocumentUri
                }).ConfigureAwait(false);
        });
    }
}
