/*
 * Wraps the document and folder endpoints of the API service so callers work with companies, ids
 * and paths instead of raw requests. Every public method gets a service from CreateApiService(),
 * casts WebApplicationType to int as the first argument, and runs the call through
 * InvokeWithErrorHandling. Uploading takes three steps in a fixed order: the API creates the
 * record and returns storage details, AzureFileCloudClient writes the stream, and the status is
 * then set to Uploaded. Downloading reverses this: metadata comes first, then content is read from
 * the URI it holds. The generic overloads re-type the object-valued metadata with JSON
 * round-trips.
 */
using Azure.Storage.Blobs.Specialized;
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;
using Ralrevio.Esw.DesktopInternal.Sdk.Models;
using static Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchRenameFoldersPrevalidate;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.Item;
using Ralrevio.Esw.DesktopInternal.Sdk.Options;
using Ralrevio.Utils;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Http;
using System.Threading.Tasks;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Services
{
    /// <inheritdoc />
    public class RalrevioFileCloudClient : RalrevioClientBase, IRalrevioFileCloudClient
    {
        /// <summary>
        /// Creates instance of <see cref="RalrevioFileCloudClient"/>
        /// </summary>
        /// <param name="httpMessageHandler">HttpMessageHandler.</param>
        /// <param name="options">Options which contain information about credentials, api url.</param>
        public RalrevioFileCloudClient(HttpMessageHandler httpMessageHandler, RalrevioFileCloudClientOptions options) : base(httpMessageHandler, options, WebApplicationType.DigitalOffice)
        {
        }

        /// <summary>
        /// Creates instance of <see cref="RalrevioFileCloudClient"/> using <paramref name="httpClient"/>.
        /// </summary>
        /// <param name="httpClient">User defined <see cref="HttpClient"/>.</param>
        public RalrevioFileCloudClient(HttpClient httpClient) : base(httpClient, WebApplicationType.DigitalOffice)
        {
        }

        /// <summary>
        /// Creates instance of <see cref="RalrevioFileCloudClient"/>
        /// </summary>
        /// <param name="httpMessageHandler">HttpMessageHandler.</param>
        /// <param name="options">Options which contain information about credentials, api url.</param>
        /// <param name="webApplicationType">Web application type.</param>
        public RalrevioFileCloudClient(HttpMessageHandler httpMessageHandler, RalrevioFileCloudClientOptions options, WebApplicationType webApplicationType)
            :base(httpMessageHandler, options, webApplicationType)
        {
        }

        /// <summary>
        /// Creates instance of <see cref="RalrevioFileCloudClient"/> using <paramref name="httpClient"/>.
        /// </summary>
        /// <param name="httpClient">User defined <see cref="HttpClient"/>.</param>
        /// <param name="webApplicationType">Web application type.</param>
        public RalrevioFileCloudClient(HttpClient httpClient, WebApplicationType webApplicationType)
            :base(httpClient, webApplicationType)
        {
        }

        /// <inheritdoc />
        public async Task<DocumentSharedAccessSignature> CreateDocumentPlaceholderAsync(long companyId, CreateDocument document) =>
           await InvokeWithErrorHandling(async () =>
           {
               // Only the record is created here and its signature returned; nothing is uploaded
               // and the status is left as the API set it, so the caller has to write the content
               // and then call SetDocumentAsUploadedAsync or UpdateDocumentStatusAsync.
               return await CreateDocumentAsync(companyId, document);
           });

        /// <inheritdoc />
        public async Task UpdateDocumentStatusAsync(long companyId, Guid id, UpdateDocumentStatus document) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().UpdateDocumentStatusAsync((int)WebApplicationType, companyId, id, document).ConfigureAwait(false));

        /// <inheritdoc />
        public async Task SetDocumentAsUploadedAsync(long companyId, Guid documentId) =>
            await InvokeWithErrorHandling(async () => await UpdateDocumentStatusAsync(companyId, documentId, new UpdateDocumentStatus(StatusType.Uploaded))
                .ConfigureAwait(false));

        /// <inheritdoc />
        public async Task<Guid> UploadDocumentAsync(long companyId, CreateDocument document, Stream documentStream) =>
            await InvokeWithErrorHandling(async () =>
            {
                // Step one: the API creates the record and returns the id together with the
                // FileCloudDocument that describes where the content must be written.
                DocumentSharedAccessSignature documentInfo = await CreateDocumentAsync(companyId, document)
                    .ConfigureAwait(false);

                // Step two writes the stream to storage; if it throws, the status update below
                // never runs and the record keeps the status it was created with.
                await UploadDocumentToAzureAsync(
                    documentInfo.FileCloudDocument,
                    documentStream)
                .ConfigureAwait(false);

                // Step three marks the record Uploaded only after the content is stored; this goes
                // through the public method, so its error handling is nested inside the outer one.
                await UpdateDocumentStatusAsync(
                    companyId,
                    documentInfo.Id,
                    new UpdateDocumentStatus(StatusType.Uploaded))
                .ConfigureAwait(false);

                // The id comes from the API response, not from the input, and is what callers use
                // for later calls such as GetDocumentAsync.
                return documentInfo.Id;
            });

        /// <summary>
        /// Soft deletes document.
        /// </summary>
        /// <param name="companyId">Id of company.</param>
        /// <param name="id">Document id.</param>
        /// <param name="recursive">Should folder content recursively deleted.</param>
        public async Task DeleteDocumentAsync(long companyId, Guid id, bool recursive = false) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().DeleteDocumentAsync((int)WebApplicationType, companyId, id, recursive).ConfigureAwait(false));

        /// <summary>
        /// Same arguments as DeleteDocumentAsync above, but sent to the API's hard-delete endpoint;
        /// the recursive flag is passed through unchanged.
        /// </summary>
        public async Task HardDeleteDocumentAsync(long companyId, Guid id, bool recursive = false) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().HardDeleteDocumentAsync((int)WebApplicationType, companyId, id, recursive).ConfigureAwait(false));

        /// <inheritdoc />
        public async Task<FolderContent> GetFolderContentAsync(long companyId, string path = null, bool createIfNotExist = false) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().GetFolderContentAsync((int)WebApplicationType, companyId, path, createIfNotExist).ConfigureAwait(false));

        /// <inheritdoc />
        public async Task<FolderContent<TMetaData>> GetFolderContentAsync<TMetaData>(long companyId, string path = null, bool createIfNotExist = false) =>
            await InvokeWithErrorHandling(async () => ConvertData<FolderContentItemBase<object>, FolderContent<TMetaData>, FolderContentItemBase<TMetaData>, TMetaData>(await CreateApiService().GetFolderContentAsync((int)WebApplicationType, companyId, path, createIfNotExist).ConfigureAwait(false)));

        /// <inheritdoc />
        public async Task<Document> GetDocumentAsync(long companyId, Guid documentId) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().GetDocumentAsync((int)WebApplicationType, companyId, documentId).ConfigureAwait(false));

        /// <inheritdoc />
        public async Task<Document> GetDocumentAsync<TMetaData>(long companyId, Guid documentId)
            where TMetaData : class, new()
            =>
            await InvokeWithErrorHandling(async () =>
            {
                // Reuses the non-generic overload, which already applies error handling, so this
                // call sits inside two layers of it.
                Document document = await GetDocumentAsync(
                    companyId,
                    documentId)
                    .ConfigureAwait(false);

                // The string form of the raw metadata is deserialized into TMetaData and stored
                // back in the same object-typed property, so callers must cast MetaData to
                // TMetaData to use it.
                document.MetaData = ConvertMetaData<TMetaData>(document.MetaData);

                return document;
            });

        /// <inheritdoc />
        public async Task<(string Filename, Stream DocumentStream)> DownloadDocumentAsync(long companyId, Guid documentId) =>
            await InvokeWithErrorHandling(async () =>
            {
                // The metadata must be fetched first because both the name and the storage URI
                // used for the download come from it.
                Document document = await GetDocumentAsync(
                    companyId,
                    documentId);

                var documentName = document.Name;
                // Content is read from FileCloudUriWithCredential; the stream is not disposed
                // here, so the caller owns it and must dispose it.
                var documentStream = await AzureFileCloudClient.DownloadDocumentAsync(document.FileCloudDocument.FileCloudUriWithCredential)
                    .ConfigureAwait(false);

                // The name is returned with the stream so the caller can save the file without a
                // second metadata request.
                return (documentName, documentStream);
            });

        /// <inheritdoc />
        public async Task<Guid> GetFolderIdAsync(long companyId, string path = null, bool createIfNotExist = false) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().GetFolderIdAsync((int)WebApplicationType, companyId, path, createIfNotExist).ConfigureAwait(false));

        /// <inheritdoc />
        public async Task<Guid> GetFolderIdAsync(long companyId, Guid parentId, string path = null, bool createIfNotExist = false) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().GetFolderIdFromParentAsync((int)WebApplicationType, companyId, parentId, path, createIfNotExist).ConfigureAwait(false));

        /// <inheritdoc />
        public async Task<FolderContent> GetFolderContentByIdAsync(long companyId, Guid folderId) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().GetFolderContentByIdAsync((int)WebApplicationType, companyId, folderId).ConfigureAwait(false));

        /// <inheritdoc />
        public async Task<FolderContent<TMetaData>> GetFolderContentByIdAsync<TMetaData>(long companyId, Guid folderId) =>
            await InvokeWithErrorHandling(async () => ConvertData<FolderContentItemBase<object>, FolderContent<TMetaData>, FolderContentItemBase<TMetaData>, TMetaData>(await CreateApiService().GetFolderContentByIdAsync((int)WebApplicationType, companyId, folderId).ConfigureAwait(false)));

        /// <summary>
        /// Move document to another folder.
        /// </summary>
        /// <param name="companyId">Id of company.</param>
        /// <param name="id">Document id.</param>
        /// <param name="moveDocument">Value indicate into which folder should be document moved.</param>
        public async Task MoveDocument(long companyId, Guid id, MoveDocument moveDocument) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().MoveDocument((int)WebApplicationType, companyId, id, moveDocument).ConfigureAwait(false));

        /// <summary>
        /// Rename document.
        /// </summary>
        /// <param name="companyId">Id of company.</param>
        /// <param name="id">Document id.</param>
        /// <param name="renameDocument">Value indicate new name of a document.</param>
        public async Task RenameDocument(long companyId, Guid id, RenameDocument renameDocument) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().RenameDocument((int)WebApplicationType, companyId, id, renameDocument).ConfigureAwait(false));

        /// <summary>
        /// Get all content of recycle bin.
        /// </summary>
        /// <param name="companyId">Id of company.</param>
        public async Task<IEnumerable<DeletedDocumentHeader>> GetRecycleBin(long companyId) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().GetRecycleBinAsync((int)WebApplicationType, companyId).ConfigureAwait(false));

        /// <summary>
        /// Delete all content from recycle bin.
        /// </summary>
        /// <param name="companyId">Id of company.</param>
        public async Task EmptyRecycleBin(long companyId) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().EmptyRecycleBinAsync((int)WebApplicationType, companyId).ConfigureAwait(false));

        /// <summary>
        /// Delete all documents for user.
        /// </summary>
        /// <param name="companyId">Id of company.</param>
        /// <param name="userId">Id of user.</param>
        public async Task DeleteAllDocumentsForUserAsync(long companyId, long userId) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().DeleteAllDocumentsForUserAsync((int)WebApplicationType, companyId, userId).ConfigureAwait(false));

        /// <summary>
        /// Update document metadata.
        /// </summary>
        /// <param name="companyId">Id of company.</param>
        /// <param name="id">Document id.</param>
        /// <param name="document">Document metadata.</param>
        public async Task UpdateDocumentMetaDataAsync(long companyId, Guid id, UpdateDocumentMetaData document) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().UpdateDocumentMetaDataAsync((int)WebApplicationType, companyId, id, document).ConfigureAwait(false));

        /// <inheritdoc />
        public async Task BatchRenameFoldersAsync(long companyId, Guid id, BatchRenameFolders payload) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().BatchRenameFoldersAsync((int)WebApplicationType, companyId, id, payload).ConfigureAwait(false));

        /// <inheritdoc />
        public async Task<BatchRenameFoldersPrevalidateResponse> BatchRenameFoldersPrevalidateAsync(long companyId, Guid id, BatchRenameFoldersPrevalidate payload) =>
           await InvokeWithErrorHandling(async () => await CreateApiService().BatchRenameFoldersPrevalidateAsync((int)WebApplicationType, companyId, id, payload).ConfigureAwait(false));

        /// <inheritdoc />
        public async Task MoveRenameFolderAsync(long companyId, Guid id, MoveRenameFolder payload) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().MoveRenameFolderAsync((int)WebApplicationType, companyId, id, payload).ConfigureAwait(false));

        /// <inheritdoc />
        public async Task<bool> CheckIfFolderContainsAnyFilesAsync(long companyId, Guid id, bool recursive) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().CheckIfFolderContainsAnyFilesAsync((int)WebApplicationType, companyId, id, recursive).ConfigureAwait(false));

        /// <inheritdoc />
        public async Task<FolderContentWithThumbnails> GetFolderContentWithThumbnailsAsync(long companyId, Guid folderId) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().GetFolderContentWithThumbnailsAsync((int)WebApplicationType, companyId, folderId).ConfigureAwait(false));

        /// <inheritdoc />
        public async Task<FolderContentWithThumbnails<TMetaData>> GetFolderContentWithThumbnailsAsync<TMetaData>(long companyId, Guid folderId) =>
            await InvokeWithErrorHandling(async () => ConvertData<FolderContentItemWithThumbnail<object>, FolderContentWithThumbnails<TMetaData>, FolderContentItemWithThumbnail<TMetaData>, TMetaData>(await CreateApiService().GetFolderContentWithThumbnailsAsync((int)WebApplicationType, companyId, folderId).ConfigureAwait(false)));

        /// <inheritdoc />
        public async Task<FolderContentItemWithThumbnail<object>> GetDocumentWithThumbnailUrlAsync(long companyId, Guid documentId) =>
            await InvokeWithErrorHandling(async () => await CreateApiService().GetDocumentWithThumbnailAsync((int)this.WebApplicationType, companyId, documentId).ConfigureAwait(false));

        /// <summary>
        /// Forwards to AzureFileCloudClient so the upload step in UploadDocumentAsync reads as one
        /// named call; the FileCloudDocument supplies the target, the stream supplies the bytes.
        /// </summary>
        private static async Task UploadDocumentToAzureAsync(
            FileCloudDocument storageDocument,
            Stream documentStream)
           => await AzureFileCloudClient.UploadDocumentAsync(storageDocument, documentStream).ConfigureAwait(false);

        /// <summary>
        /// Creates document.
        /// </summary>
        /// <param name="companyId">Id of company where document should be created.</param>
        /// <param name="documentData">Document object which will be created</param>
        private async Task<DocumentSharedAccessSignature> CreateDocumentAsync(
            long companyId,
            CreateDocument documentData) =>
            await CreateApiService().CreateDocumentAsync((int)WebApplicationType, companyId, documentData).ConfigureAwait(false);

        /// <summary>
        /// Turns folder content whose items carry object metadata into TResult whose items carry
        /// TMetaData. The outer shell and each item are copied by JSON round-trip, while the
        /// metadata is converted separately and reattached.
        /// </summary>
        private static TResult ConvertData<TOriginItem, TResult, TItem, TMetaData>(FolderContentBase<TOriginItem> folderContent)
            where TOriginItem : FolderContentItemBase<object>
            where TResult : FolderContentBase<TItem>
            where TItem : FolderContentItemBase<TMetaData>
        {
            // A null response yields null rather than an empty TResult.
            if (folderContent == null)
            {
                return null;
            }

            // The items are set aside so they can be converted one by one with their own metadata
            // handling.
            IEnumerable<TOriginItem> items = folderContent.Items;
            // Clearing Items keeps the shell copy from trying to map object metadata into TItem;
            // note that the caller's folderContent is left with Items set to null.
            folderContent.Items = null;
            // Every property other than the items is copied by matching JSON names between the
            // source and TResult.
            TResult folderContentGeneric = ConvertObject<TResult>(folderContent);
            // Starting from an empty list means the result always has non-null Items, even when
            // the source had none.
            folderContentGeneric.Items = new List<TItem>();

            // When the source items are null the loop is skipped and the result keeps the empty
            // list.
            items?.ForEach(item =>
            {
                // Metadata is converted while it is still on the item, before it is cleared on the
                // next line.
                var metaData = ConvertMetaData<TMetaData>(item.MetaData);
                // Nulling it lets ConvertObject copy the item without mapping object metadata into
                // a TMetaData property; the source item keeps this null afterwards.
                item.MetaData = null;
                // The rest of the item's properties are copied into TItem by JSON property name.
                TItem itemGeneric = ConvertObject<TItem>(item);
                // The converted metadata is reattached to the typed copy.
                itemGeneric.MetaData = metaData;
                // Each pass wraps Items in another Concat, so order is kept: three source items
                // enumerate as item1, item2, item3, evaluated lazily through the chained
                // sequences.
                folderContentGeneric.Items = folderContentGeneric.Items.Concat(new List<TItem>() { itemGeneric });
            });

            // The shell properties are as copied from the source, and each item in Items carries
            // typed metadata.
            return folderContentGeneric;
        }

        /// <summary>
        /// Relies on the string form of obj being JSON text, for example a JSON string stored in
        /// the metadata property, which is then parsed into TMetaData.
        /// </summary>
        private static TMetaData ConvertMetaData<TMetaData>(object obj)
            => JsonConvert.DeserializeObject<TMetaData>(Convert.ToString(obj));

        /// <summary>
        /// Serializes obj and deserializes the result as TOut, so values carry over by property
        /// name and properties that TOut lacks are dropped.
        /// </summary>
        private static TOut ConvertObject<TOut>(object obj)
            => JsonConvert.DeserializeObject<TOut>(JsonConvert.SerializeObject(obj));
    }
}
