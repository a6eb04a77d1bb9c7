/*
 * Wraps a FileCloud HTTP API service, obtained from CreateApiService on each call, together with
 * an Azure storage client that moves file bytes. Every public method runs its work inside
 * InvokeWithErrorHandling; several of them (SetDocumentAsUploadedAsync, UploadDocumentAsync,
 * DownloadDocumentAsync, the generic GetDocumentAsync) call other public methods, so those inner
 * calls pass through the handler a second time. Uploading needs a fixed order: create a
 * placeholder through the API, stream the bytes to storage using the returned FileCloudDocument,
 * then mark the document Completed. Downloading reads the document record first and then fetches
 * the bytes from its credential URI. The generic TMetaData overloads retype loosely typed metadata
 * through Newtonsoft JSON round trips. The only state the instance holds is the Azure client, set
 * once per constructor.
 */
using Ralrevio.FileCloud.Client.Interfaces;
using Ralrevio.FileCloud.Client.Options;
using Ralrevio.FileCloud.XchangeObjects;
using Ralrevio.FileCloud.XchangeObjects.Enums;
using Ralrevio.FileCloud.XchangeObjects.Models;
using Ralrevio.FileCloud.XchangeObjects.Models.Item;
using Ralrevio.Utils;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Http;
using System.Threading.Tasks;

namespace Ralrevio.FileCloud.Client.Services
{
	/// <summary>
	/// FileCloud client.
	/// </summary>
	/// <seealso cref="RalrevioClientBase" />
	/// <seealso cref="IRalrevioFileCloudClient" />
	public class RalrevioFileCloudClient : RalrevioClientBase, IRalrevioFileCloudClient
	{
		/// <summary>
		/// Azure client that performs uploads and downloads for this instance.
		/// </summary>
		private readonly IAzureFileCloudClient _azureFileCloudClient;

		/// <summary>
		/// Initializes a new instance of the <see cref="RalrevioFileCloudClient" /> class.
		/// </summary>
		/// <param name="httpMessageHandler">Handler for <see cref="HttpClient"/></param>
		/// <param name="azureFileCloudClient">Azure client for uploading documents to FileCloud.</param>
		/// <param name="options">Options.</param>
		public RalrevioFileCloudClient(
			HttpMessageHandler httpMessageHandler,
			RalrevioFileCloudClientOptions options,
			IAzureFileCloudClient azureFileCloudClient)
			 : base(httpMessageHandler, options)
		{
			// Only this constructor takes an external Azure client. The argument goes through
			// Check.NotNull before it is stored, so tests or callers can substitute the storage
			// side.
			_azureFileCloudClient = Check.NotNull(azureFileCloudClient, nameof(azureFileCloudClient));
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="RalrevioFileCloudClient" /> class.
		/// </summary>
		/// <param name="httpMessageHandler">Handler for <see cref="HttpClient"/></param>
		/// <param name="options">Options.</param>
		public RalrevioFileCloudClient(
			HttpMessageHandler httpMessageHandler,
			RalrevioFileCloudClientOptions options)
			 : base(httpMessageHandler, options)
		{
			// Without an injected client, a default AzureFileCloudClient is built, so the upload
			// and download paths always have one to call.
			_azureFileCloudClient = new AzureFileCloudClient();
		}

		/// <summary>
		///	Initializes a new instance of the <see cref="RalrevioFileCloudClient" /> class.
		/// </summary>
		/// <param name="httpClient">Http client.</param>
		public RalrevioFileCloudClient(HttpClient httpClient)
			: base(httpClient)
		{
			// The same default applies when the instance is built from a ready HttpClient rather
			// than a handler and options.
			_azureFileCloudClient = new AzureFileCloudClient();
		}

		/// <inheritdoc />
		public async Task<DocumentSharedAccessSignature> CreateDocumentPlaceholderAsync(Guid subscriptionId, CreateDocument document)
			=> await InvokeWithErrorHandling(async () => await CreateDocumentAsync(subscriptionId, document));

		/// <inheritdoc />
		public async Task<IEnumerable<DocumentSharedAccessSignatureWithAttachmentId>> CreateDocumentsPlaceholdersAsync(Guid subscriptionId, CreateMultipleDocumentsWithAttachmentId documents)
			=> await InvokeWithErrorHandling(async () => await CreateDocumentsAsync(subscriptionId, documents));

		/// <inheritdoc />
		public async Task UpdateDocumentStatusAsync(Guid subscriptionId, Guid id, UpdateDocumentStatus document)
		{
			// This is a thin pass-through to the API service; the only added behaviour is
			// InvokeWithErrorHandling around the call.
			await InvokeWithErrorHandling(async () =>
			{
				await CreateApiService().UpdateDocumentStatusAsync(subscriptionId, id, document)
					.ConfigureAwait(false);
			});
		}

		/// <inheritdoc />
		public async Task SetDocumentAsUploadedAsync(Guid subscriptionId, Guid documentId)
		{
			await InvokeWithErrorHandling(async () =>
			{
				// This calls the public UpdateDocumentStatusAsync with StatusType.Completed, the
				// same status UploadDocumentAsync sets after a successful upload. It is meant for
				// callers that uploaded the bytes themselves after CreateDocumentPlaceholderAsync.
				await UpdateDocumentStatusAsync(subscriptionId, documentId, new UpdateDocumentStatus(StatusType.Completed))
					.ConfigureAwait(false);
			});
		}

		/// <inheritdoc />
		public async Task<Guid> UploadDocumentAsync(Guid subscriptionId, CreateDocument document, Stream documentStream)
			=> await InvokeWithErrorHandling(async () =>
			{
				// The placeholder must come first, because the storage upload below needs the
				// FileCloudDocument that this call returns.
				var documentInfo = await CreateDocumentAsync(subscriptionId, document)
					.ConfigureAwait(false);

				// If this upload throws, the next step is skipped, so the placeholder created
				// above stays without the Completed status.
				await UploadDocumentToAzureAsync(documentInfo.FileCloudDocument, documentStream)
					.ConfigureAwait(false);

				// Completed is set only after the bytes are in storage, so a document marked
				// Completed has finished its upload.
				await UpdateDocumentStatusAsync(subscriptionId, documentInfo.Id,
						new UpdateDocumentStatus(StatusType.Completed))
					.ConfigureAwait(false);

				// The id comes from the placeholder response, not from the input CreateDocument.
				return documentInfo.Id;
			});

		/// <inheritdoc />
		public async Task DeleteDocumentAsync(Guid subscriptionId, Guid id, bool recursive = false)
			=> await InvokeWithErrorHandling(async () => await CreateApiService().DeleteDocumentAsync(subscriptionId, id, recursive)
				.ConfigureAwait(false));

		///<inheritdoc />
		public async Task HardDeleteDocumentAsync(Guid subscriptionId, Guid id, bool recursive = false)
			=> await InvokeWithErrorHandling(async () => await CreateApiService().HardDeleteDocumentAsync(subscriptionId, id, recursive)
				.ConfigureAwait(false));

		/// <inheritdoc />
		public async Task<FolderContent> CreateMultipleFoldersAsync(Guid subscriptionId,
			MultipleFolders multipleFolders)
			=> await InvokeWithErrorHandling(async () => await CreateApiService().CreateMultipleFolders(subscriptionId, multipleFolders)
				.ConfigureAwait(false));

		/// <inheritdoc />
		public async Task<FolderContent<TMetaData>> CreateMultipleFoldersAsync<TMetaData>(Guid subscriptionId, MultipleFolders multipleFolders)
			=> await InvokeWithErrorHandling(async () => ConvertData<FolderContentItemBase<object>, FolderContent<TMetaData>, FolderContentItemBase<TMetaData>, TMetaData>
				(await CreateApiService().CreateMultipleFolders(subscriptionId, multipleFolders)
				.ConfigureAwait(false)));

		/// <inheritdoc />
		public async Task<FolderContent> GetFolderContentAsync(Guid subscriptionId, string path = null, bool createIfNotExist = false)
			=> await InvokeWithErrorHandling(async () => await CreateApiService().GetFolderContentAsync(subscriptionId, path, createIfNotExist)
				.ConfigureAwait(false));

		/// <inheritdoc />
		public async Task<FolderContent<TMetaData>> GetFolderContentAsync<TMetaData>(Guid subscriptionId, string path = null, bool createIfNotExist = false)
			=> await InvokeWithErrorHandling(async () => ConvertData<FolderContentItemBase<object>, FolderContent<TMetaData>, FolderContentItemBase<TMetaData>, TMetaData>
				(await CreateApiService().GetFolderContentAsync(subscriptionId, path, createIfNotExist)
				.ConfigureAwait(false)));

		/// <inheritdoc />
		public async Task<Document> GetDocumentAsync(Guid subscriptionId, Guid documentId)
			=> await InvokeWithErrorHandling(async () => await CreateApiService().GetDocumentAsync(subscriptionId, documentId).ConfigureAwait(false));

		/// <inheritdoc />
		public async Task<Document> GetDocumentAsync<TMetaData>(Guid subscriptionId, Guid documentId)
			where TMetaData : class, new()
			=> await InvokeWithErrorHandling(async () =>
			{
				// The document is fetched with untyped MetaData through the non-generic overload.
				var document = await GetDocumentAsync(subscriptionId, documentId).ConfigureAwait(false);
				// MetaData is replaced with a TMetaData instance built from its string form. The
				// declared return type stays Document, so callers must cast MetaData back to
				// TMetaData.
				document.MetaData = ConvertMetaData<TMetaData>(document.MetaData);
				return document;
			});

		/// <inheritdoc />
		public async Task<(string fileName, Stream fileContent)> DownloadDocumentAsync(Guid subscriptionId, Guid documentId)
			=> await InvokeWithErrorHandling(async () =>
			{
				// Two steps are needed: the API record supplies both the name and the storage
				// location, and only then can the bytes be read.
				Document documentProperties = await GetDocumentAsync(subscriptionId, documentId);
				var documentName = documentProperties.Name;
				// The stream comes from the Azure client using the credential-bearing URI on the
				// record, not through the API service.
				var documentStream = await _azureFileCloudClient.DownloadDocumentAsync(documentProperties.FileCloudDocument.FileCloudUriWithCredential).ConfigureAwait(false);

				// The tuple pairs the stored document name with the raw content stream.
				return (documentName, documentStream);
			});

		/// <inheritdoc />
		public async Task<Guid> GetFolderIdAsync(Guid subscriptionId, string path = null, bool createIfNotExist = false)
			=> await InvokeWithErrorHandling(async () => await CreateApiService().GetFolderIdAsync(subscriptionId, path, createIfNotExist).ConfigureAwait(false));

		/// <inheritdoc />
		public async Task<Guid> GetFolderIdAsync(Guid subscriptionId, Guid parentId, string path = null,
			bool createIfNotExist = false)
			=> await InvokeWithErrorHandling(async () => await CreateApiService()
					.GetFolderIdFromParentAsync(subscriptionId, parentId, path, createIfNotExist)
					.ConfigureAwait(false));

		/// <inheritdoc />
		public async Task<FolderContent> GetFolderContentByIdAsync(Guid subscriptionId, Guid folderId)
			=> await InvokeWithErrorHandling(async () => await CreateApiService().GetFolderContentByIdAsync(subscriptionId, folderId)
				.ConfigureAwait(false));

		/// <inheritdoc />
		public async Task<FolderContent<TMetaData>> GetFolderContentByIdAsync<TMetaData>(Guid subscriptionId, Guid folderId) =>
			await InvokeWithErrorHandling(async () => ConvertData<FolderContentItemBase<object>, FolderContent<TMetaData>, FolderContentItemBase<TMetaData>, TMetaData>
				(await CreateApiService().GetFolderContentByIdAsync(subscriptionId, folderId)
				.ConfigureAwait(false)));

		/// <inheritdoc />
		public async Task MoveDocument(Guid subscriptionId, Guid id, MoveDocument moveDocument)
			=> await InvokeWithErrorHandling(async () => await CreateApiService().MoveDocument(subscriptionId, id, moveDocument)
				.ConfigureAwait(false));

		/// <inheritdoc />
		public async Task RenameDocument(Guid subscriptionId, Guid id, RenameDocument renameDocument)
			=> await InvokeWithErrorHandling(async () => await CreateApiService().RenameDocument(subscriptionId, id, renameDocument)
				.ConfigureAwait(false));

		/// <inheritdoc />
		public async Task<IEnumerable<DeletedDocumentHeader>> GetRecycleBin(Guid subscriptionId)
			=> await InvokeWithErrorHandling(async () => await CreateApiService().GetRecycleBinAsync(subscriptionId)
				.ConfigureAwait(false));

		/// <inheritdoc />
		public async Task EmptyRecycleBin(Guid subscriptionId)
			=> await InvokeWithErrorHandling(async () => await CreateApiService().EmptyRecycleBinAsync(subscriptionId)
				.ConfigureAwait(false));

		/// <inheritdoc />
		public async Task DeleteAllDocumentsForUserAsync(Guid subscriptionId, long userId)
			=> await InvokeWithErrorHandling(async () => await CreateApiService().DeleteAllDocumentsForUserAsync(subscriptionId, userId)
				.ConfigureAwait(false));

		/// <inheritdoc />
		public async Task UpdateDocumentMetaDataAsync(Guid subscriptionId, Guid id, UpdateDocumentMetaData document)
		{
			// This is a pass-through; the metadata payload is sent as given, without any TMetaData
			// conversion.
			await InvokeWithErrorHandling(async () =>
			{
				await CreateApiService().UpdateDocumentMetaDataAsync(subscriptionId, id, document)
					.ConfigureAwait(false);
			});
		}

		/// <inheritdoc />
		[Obsolete("Command is deprecated, please use BatchRenameFoldersAsync instead.")]
		public async Task BulkRenameFoldersAsync(Guid subscriptionId, Guid id, BulkRenameFolders payload)
		{
			// This method is marked obsolete in favour of BatchRenameFoldersAsync, but it still
			// forwards to its own API endpoint.
			await InvokeWithErrorHandling(async () =>
			{
				await CreateApiService().BulkRenameFoldersAsync(subscriptionId, id, payload)
					.ConfigureAwait(false);
			});
		}

		/// <inheritdoc />
		public async Task BatchRenameFoldersAsync(Guid subscriptionId, Guid id, BatchRenameFolders payload)
		{
			// The batch rename is sent in a single call.
			await InvokeWithErrorHandling(async () =>
			{
				await CreateApiService().BatchRenameFoldersAsync(subscriptionId, id, payload)
					.ConfigureAwait(false);
			});
		}

		/// <inheritdoc />
		public async Task<BatchRenameFoldersPrevalidate.BatchRenameFoldersPrevalidateResponse> BatchRenameFoldersPrevalidateAsync(Guid subscriptionId, Guid id, BatchRenameFoldersPrevalidate payload) =>
			await InvokeWithErrorHandling(async () =>
				await CreateApiService().BatchRenameFoldersPrevalidateAsync(subscriptionId, id, payload)
					.ConfigureAwait(false));

		/// <inheritdoc />
		public async Task MoveRenameFolderAsync(Guid subscriptionId, Guid id, MoveRenameFolder payload)
		{
			// Moving and renaming happen in one API call with one payload.
			await InvokeWithErrorHandling(async () =>
			{
				await CreateApiService().MoveRenameFolderAsync(subscriptionId, id, payload)
					.ConfigureAwait(false);
			});
		}

		/// <inheritdoc/>
		public async Task<bool> CheckIfFolderContainsAnyFilesAsync(Guid subscriptionId, Guid id, bool recursive)
		{
			// The recursive flag is passed straight to the API, so whether subfolders are searched
			// is decided by the service.
			return await InvokeWithErrorHandling(async () => await CreateApiService().CheckIfFolderContainsAnyFilesAsync(subscriptionId, id, recursive).ConfigureAwait(false));
		}

		/// <inheritdoc/>
		public async Task<FolderContentWithThumbnails> GetFolderContentWithThumbnailsAsync(Guid subscriptionId, Guid folderId)
		{
			// This non-generic form returns items whose metadata stays loosely typed.
			return await InvokeWithErrorHandling(async () => await CreateApiService().GetFolderContentWithThumbnailsAsync(subscriptionId, folderId).ConfigureAwait(false));
		}

		/// <inheritdoc/>
		public async Task<FolderContentWithThumbnails<TMetaData>> GetFolderContentWithThumbnailsAsync<TMetaData>(Guid subscriptionId, Guid folderId)
		{
			// ConvertData uses the thumbnail item types here, so thumbnail fields survive the JSON
			// round trip alongside the retyped metadata.
			return await InvokeWithErrorHandling(async () => ConvertData<FolderContentItemWithThumbnail<object>, FolderContentWithThumbnails<TMetaData>, FolderContentItemWithThumbnail<TMetaData>, TMetaData>
				(await CreateApiService().GetFolderContentWithThumbnailsAsync(subscriptionId, folderId).ConfigureAwait(false)));
		}

		/// <inheritdoc/>
		public async Task<FolderContentItemWithThumbnail<object>> GetDocumentWithThumbnailUrlAsync(Guid subscriptionId, Guid documentId)
		{
			// This returns a single item with object metadata; there is no TMetaData overload for
			// it.
			return await InvokeWithErrorHandling(async () => await CreateApiService().GetDocumentWithThumbnailAsync(subscriptionId, documentId).ConfigureAwait(false));
		}

		/// <inheritdoc/>
		public async Task<CopiedDocument> CopyDocument(Guid subscriptionId, Guid id, CopyDocument payload)
			=> await InvokeWithErrorHandling(async () => await CreateApiService().CopyDocument(subscriptionId, id, payload)
				.ConfigureAwait(false));

		/// <inheritdoc />
		public async Task<CopiedDocument> CopyDocumentFromUri(Guid subscriptionId, CopyDocumentFromUri payload)
			=> await InvokeWithErrorHandling(async () => await CreateApiService().CopyDocumentFromUri(subscriptionId, payload).ConfigureAwait(false));

		/// <inheritdoc />
		public async Task EnqueueZipCreationRequest(Guid subscriptionId, Guid id, FolderCompressorData compressorData)
			=> await InvokeWithErrorHandling(async () => await CreateApiService().EnqueueZipCreationRequest(subscriptionId, id, compressorData)
				.ConfigureAwait(false));

		/// <inheritdoc />
		public async Task CreateDocumentExpiration(Guid subscriptionId, Guid documentId, DocumentTtl payload)
			=> await InvokeWithErrorHandling(async () => await CreateApiService().CreateDocumentExpiration(subscriptionId, documentId, payload)
				.ConfigureAwait(false));

		/// <inheritdoc />
		public async Task DeleteDocumentExpiration(Guid subscriptionId, Guid documentId)
			=> await InvokeWithErrorHandling(async () => await CreateApiService().DeleteDocumentExpiration(subscriptionId, documentId)
				.ConfigureAwait(false));

		/// <summary>
		/// Uploads through this instance's Azure client.
		/// </summary>
		private async Task UploadDocumentToAzureAsync(FileCloudDocument storageDocument, Stream documentStream)
		{
			// This wrapper is the single point where the upload path reaches storage; it adds no
			// error handling of its own.
			await _azureFileCloudClient.UploadDocumentAsync(storageDocument, documentStream)
				.ConfigureAwait(false);
		}

		/// <summary>
		/// This helper is shared by CreateDocumentPlaceholderAsync and UploadDocumentAsync, so both
		/// create placeholders the same way.
		/// </summary>
		private async Task<DocumentSharedAccessSignature> CreateDocumentAsync(Guid subscriptionId, CreateDocument documentData)
		{
			// The returned signature carries the document Id and the FileCloudDocument that the
			// storage upload needs.
			return await CreateApiService().CreateDocumentAsync(subscriptionId, documentData).ConfigureAwait(false);
		}

		/// <summary>
		/// This is the multi-document form used by CreateDocumentsPlaceholdersAsync; each result
		/// carries an attachment id to match it to its input.
		/// </summary>
		private async Task<IEnumerable<DocumentSharedAccessSignatureWithAttachmentId>> CreateDocumentsAsync(Guid subscriptionId, CreateMultipleDocumentsWithAttachmentId documentsDatas)
		{
			return await CreateApiService().CreateDocumentsAsync(subscriptionId, documentsDatas).ConfigureAwait(false);
		}

		/// <summary>
		/// Retypes a folder listing with object metadata into one with TMetaData. The container and
		/// each item are converted separately so that metadata can go through ConvertMetaData. The
		/// input is modified: its Items and each item's MetaData end up null.
		/// </summary>
		private static TResult ConvertData<TOriginItem, TResult, TItem, TMetaData>(FolderContentBase<TOriginItem> folderContent)
			where TOriginItem : FolderContentItemBase<object> where TResult : FolderContentBase<TItem>
			where TItem : FolderContentItemBase<TMetaData>
		{
			// A null listing yields default, which is null for the reference result types used by
			// the callers.
			if (folderContent is null)
			{
				return default;
			}
			var items = folderContent.Items;
			// Items are detached before the container round trip, so the container is converted
			// without them and the items are rebuilt below.
			folderContent.Items = null;

			var folderContentGeneric = ConvertObject<TResult>(folderContent);
			// A listing with null Items still comes back with an empty collection rather than
			// null.
			folderContentGeneric.Items = new List<TItem>();
			if (!(items is null))
			{
				items.ForEach(item =>
				{
					// Metadata is parsed from its text form. A metadata value held as a JSON
					// string is parsed as JSON, where SerializeObject would instead turn it into a
					// quoted string.
					var metaData = ConvertMetaData<TMetaData>(item.MetaData);
					// MetaData is cleared so the item round trip does not try to map object
					// metadata onto TItem's typed MetaData.
					item.MetaData = null;
					var folderContentItemGeneric = ConvertObject<TItem>(item);
					folderContentItemGeneric.MetaData = metaData;
					// Items are appended in source order. For example, two source items give a
					// result with the same two items in that order, each carrying its own
					// TMetaData.
					folderContentGeneric.Items = folderContentGeneric.Items.Concat(new List<TItem>() { folderContentItemGeneric });
				});
			}
			return folderContentGeneric;
		}

		/// <summary>
		/// The object is converted to a string with Convert.ToString, and that text is deserialized
		/// as JSON into TMetaData.
		/// </summary>
		private static TMetaData ConvertMetaData<TMetaData>(object obj) =>
			JsonConvert.DeserializeObject<TMetaData>(Convert.ToString(obj));

		/// <summary>
		/// Copies between types by serializing to JSON and deserializing. Properties are matched by
		/// name, and with Newtonsoft defaults any JSON member the target lacks is ignored.
		/// </summary>
		private static TOut ConvertObject<TOut>(object obj) =>
			JsonConvert.DeserializeObject<TOut>(JsonConvert.SerializeObject(obj));
	}
}
