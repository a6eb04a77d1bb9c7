/*
 * Uploads a stream to Azure Blob Storage at a URI that carries its own credential, then applies
 * headers taken from the document's header list, and downloads a blob back into memory. An upload
 * writes the content first and then sets the content disposition and the metadata, so both of
 * those act on the blob just written. A header whose key equals the content-disposition name
 * becomes the blob's Content-Disposition. Headers with the meta prefix become metadata entries
 * with the prefix stripped.
 */
using Azure.Storage.Blobs;
using Ralrevio.FileCloud.Client.Interfaces;
using Ralrevio.FileCloud.XchangeObjects;

namespace Ralrevio.FileCloud.Client.Services
{
    /// <summary>
    /// Azure file cloud client.
    /// </summary>
    /// <seealso cref="IAzureFileCloudClient" />
    public class AzureFileCloudClient : IAzureFileCloudClient
    {
        #region Private Fields

        /// <summary>
        /// A header key starting with this prefix is treated as metadata; for example
        /// "x-ms-meta-author" becomes the metadata key "author".
        /// </summary>
        private static readonly string _metaHeaderPrefix = "x-ms-meta-";
        /// <summary>
        /// Only the first header whose key equals this name exactly is used.
        /// </summary>
        private static readonly string _contentDispositionHeader = "x-ms-blob-content-disposition";

        #endregion Private Fields

        #region Public Methods

        /// <summary>
        /// Uploads the document.
        /// </summary>
        /// <param name="document">Document.</param>
        /// <param name="documentStream">Document stream.</param>
        /// <returns>Task.</returns>
        public async Task UploadDocumentAsync(FileCloudDocument document, Stream documentStream)
        {
            BlobClient cloudBlobClient = new(document.FileCloudUriWithCredential);
            // UploadAsync(Stream) does not overwrite, so an existing blob at this URI makes the
            // upload throw and the header steps are skipped.
            await cloudBlobClient.UploadAsync(documentStream).ConfigureAwait(false);

            await SetBlobContentDispositionAsync(cloudBlobClient, document).ConfigureAwait(false);
            // This always runs, so a document with no meta headers still sends an empty metadata
            // set.
            await SetBlobMetaDataAsync(cloudBlobClient, document).ConfigureAwait(false);
        }

        /// <summary>
        /// Downloads the document.
        /// </summary>
        /// <param name="documentUri">Document URI.</param>
        /// <returns>Stream with content of downloaded file.</returns>
        public async Task<Stream> DownloadDocumentAsync(Uri documentUri)
        {
            BlobClient cloudBlobClient = new(documentUri);
            MemoryStream documentStream = new();
            await cloudBlobClient.DownloadToAsync(documentStream).ConfigureAwait(false);
            // The buffer is rewound so the caller reads from the first byte; the whole blob is
            // held in memory and the caller owns the stream.
            documentStream.Position = 0;
            return documentStream;
        }

        #endregion Public Methods

        #region Private Methods

        private static async Task SetBlobContentDispositionAsync(BlobClient blobClient, FileCloudDocument fileCloudDocument)
        {
            FileCloudDocument.FileCloudHeaderItem? contentDispositionHeader = fileCloudDocument
                .FileCloudFileHeaders?
                .FirstOrDefault(h => h.Key == _contentDispositionHeader);

            // If the header list is null or has no matching key, no HTTP-header request is sent.
            if (contentDispositionHeader is not null)
            {
                // Only ContentDisposition is filled in the headers object sent here.
                await blobClient.SetHttpHeadersAsync(new()
                {
                    ContentDisposition = contentDispositionHeader.Value,
                }).ConfigureAwait(false);
            }
        }

        private static async Task SetBlobMetaDataAsync(BlobClient blobClient, FileCloudDocument fileCloudDocument)
        {
            IDictionary<string, string> metadata = new Dictionary<string, string>();

            // The prefix match is case-sensitive, so a key differing in case is ignored.
            List<FileCloudDocument.FileCloudHeaderItem>? metaheaders = fileCloudDocument.FileCloudFileHeaders?.Where(h => h.Key.StartsWith(_metaHeaderPrefix)).ToList();

            if (metaheaders is not null)
            {
                foreach (FileCloudDocument.FileCloudHeaderItem h in metaheaders)
                {
                    // A later header with the same stripped key overwrites an earlier one; with
                    // two "x-ms-meta-tag" entries, the last value is kept.
                    metadata[h.Key.Remove(0, _metaHeaderPrefix.Length)] = h.Value;
                }
            }

            await blobClient.SetMetadataAsync(metadata).ConfigureAwait(false);
        }

        #endregion Private Methods
    }
}
