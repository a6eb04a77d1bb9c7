/*
 * Hands out access data for blobs in Azure Blob Storage and deletes them, using a
 * Microsoft.Azure.Storage client built lazily from the configured connection string. Overloads
 * without a container name fall back to the configured default container. Each operation first
 * resolves the container through GetBlobContainerAsync, which creates it if needed and loads its
 * properties. GetBlobData then reads those properties to decide whether to issue a shared access
 * signature. Upload access gets create and write rights without an existence check; view and
 * download access get read rights and throw NotFoundException when the blob is absent.
 */
using Ralrevio.AspNetCore.Exceptions;
using Ralrevio.Esw.Base.Application.Config;
using Ralrevio.Esw.Base.Domain;
using Ralrevio.Esw.Base.Properties;
using Ralrevio.Utils;
using Microsoft.Azure.Storage;
using Microsoft.Azure.Storage.Auth;
using Microsoft.Azure.Storage.Blob;
using Microsoft.Extensions.Options;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Services
{
    /// <summary>
    /// Azure Blob storage service.
    /// </summary>
    public class AzureBlobStorageService : IAzureBlobStorageService
    {
        /// <summary>
        /// Content type placed in the upload signature when the caller supplies none.
        /// </summary>
        private const string DefaultMimeType = "application/octet-stream";

        private readonly AzureBlobStorageOptions _options;
        /// <summary>
        /// Created on first use, so an invalid connection string only fails, as a parse exception,
        /// when the first storage operation runs, not at construction.
        /// </summary>
        private readonly Lazy<CloudBlobClient> _blobClient;

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="options">Options.</param>
        /// <exception cref="ArgumentNullException">Thrown when <paramref name="options"/> is <see langword="null" />.</exception>
        public AzureBlobStorageService(IOptions<AzureBlobStorageOptions> options)
        {
            _options = Check.NotNull(options, nameof(options)).Value;
            _blobClient = new Lazy<CloudBlobClient>(InitializeBlobClient);
        }

        private CloudBlobClient InitializeBlobClient()
        {
            CloudStorageAccount storageAccount = CloudStorageAccount.Parse(_options.ConnectionString);
            return storageAccount.CreateCloudBlobClient();
        }

        #region Exists

        /// <inheritdoc/>
        public async Task<bool> ExistsBlobAsync(string blobName)
            => await ExistsBlobAsync(_options.ContainerName, blobName).ConfigureAwait(false);

        /// <inheritdoc/>
        public async Task<bool> ExistsBlobAsync(string blobContainerName, string blobName)
        {
            CloudBlobContainer blobContainer = await GetBlobContainerAsync(blobContainerName).ConfigureAwait(false);
            // The existence check runs with the client's own account credentials, not with a
            // shared access signature.
            return await blobContainer.GetBlockBlobReference(blobName).ExistsAsync().ConfigureAwait(false);
        }

        #endregion

        #region GetBlobAccessDataForUpload

        /// <inheritdoc/>
        public async Task<BlobAccessData> GetBlobAccessDataForUploadAsync(string blobName)
            => await GetBlobAccessDataForUploadAsync(_options.ContainerName, blobName).ConfigureAwait(false);

        /// <inheritdoc/>
        public async Task<BlobAccessData> GetBlobAccessDataForUploadAsync(string blobContainerName, string blobName)
            => await GetBlobAccessDataForUploadWithMimeTypeAsync(blobContainerName, blobName, DefaultMimeType);

        /// <inheritdoc/>
        public async Task<BlobAccessData> GetBlobAccessDataForUploadWithMimeTypeAsync(string blobName, string mimeType)
            => await GetBlobAccessDataForUploadWithMimeTypeAsync(_options.ContainerName, blobName, mimeType).ConfigureAwait(false);

        /// <inheritdoc/>
        public async Task<BlobAccessData> GetBlobAccessDataForUploadWithMimeTypeAsync(
            string blobContainerName, string blobName, string mimeType)
        {
            // The content type is carried as a header of the shared access signature that
            // GetNewBlobData creates.
            SharedAccessBlobHeaders headers = new SharedAccessBlobHeaders { ContentType = mimeType };
            CloudBlobContainer blobContainer = await GetBlobContainerAsync(blobContainerName).ConfigureAwait(false);

            // There is no existence check, so the token may be used to create a new blob or to
            // write to one already stored under that name.
            BlobData blobData = GetNewBlobData(blobContainer, blobName, headers);

            // For a public container the credentials are empty and the URI alone gives access.
            return new BlobAccessData(blobData.Credentials, blobData.Blob.Uri, blobName);
        }

        #endregion

        #region GetBlobAccessDataForView

        /// <inheritdoc/>
        public async Task<BlobAccessData> GetBlobAccessDataForViewAsync(string blobName)
            => await GetBlobAccessDataForViewAsync(_options.ContainerName, blobName).ConfigureAwait(false);

        /// <inheritdoc/>
        public async Task<BlobAccessData> GetBlobAccessDataForViewAsync(string blobContainerName, string blobName)
        {
            CloudBlobContainer blobContainer = await GetBlobContainerAsync(blobContainerName).ConfigureAwait(false);

            // When a signature is issued, the "inline" disposition is signed into the read token,
            // so browsers are asked to display the blob rather than save it.
            BlobData blobData = await TryGetExistingDataAsync(blobContainer, blobName, "inline").ConfigureAwait(false);

            return new BlobAccessData(blobData.Credentials, blobData.Blob.Uri, blobName);
        }

        #endregion

        #region GetBlobAccessDataForDownload

        /// <inheritdoc/>
        public async Task<BlobAccessData> GetBlobAccessDataForDownloadAsync(string blobName)
            => await GetBlobAccessDataForDownloadAsync(_options.ContainerName, blobName, blobName).ConfigureAwait(false);

        /// <inheritdoc/>
        public async Task<BlobAccessData> GetBlobAccessDataForDownloadAsync(string blobName, string fileName)
            => await GetBlobAccessDataForDownloadAsync(_options.ContainerName, blobName, fileName).ConfigureAwait(false);

        /// <inheritdoc/>
        public async Task<BlobAccessData> GetBlobAccessDataForDownloadAsync(string blobContainerName, string blobName, string fileName)
        {
            CloudBlobContainer blobContainer = await GetBlobContainerAsync(blobContainerName).ConfigureAwait(false);

            // Example: fileName "my report.pdf" yields attachment; filename="my%20report.pdf". The
            // single-name overload passes the blob name as the file name.
            BlobData blobData = await TryGetExistingDataAsync(blobContainer, blobName, $@"attachment; filename=""{Uri.EscapeUriString(fileName)}""")
                                     .ConfigureAwait(false);

            return new BlobAccessData(blobData.Credentials, blobData.Blob.Uri, blobName);
        }

        #endregion

        #region Delete

        /// <inheritdoc/>
        public async Task DeleteBlobAsync(string blobName)
            => await DeleteBlobAsync(_options.ContainerName, blobName).ConfigureAwait(false);

        /// <inheritdoc/>
        public async Task DeleteBlobAsync(string blobContainerName, string blobName)
        {
            CloudBlobContainer blobContainer = await GetBlobContainerAsync(blobContainerName).ConfigureAwait(false);
            // DeleteIfExists turns deleting a missing blob into a no-op rather than an error.
            await blobContainer.GetBlockBlobReference(blobName).DeleteIfExistsAsync().ConfigureAwait(false);
        }

        /// <inheritdoc/>
        public async Task DeleteBlobsAsync(string virtualFolderName)
            => await DeleteBlobsAsync(_options.ContainerName, virtualFolderName).ConfigureAwait(false);

        /// <inheritdoc/>
        public async Task DeleteBlobsAsync(string blobContainerName, string virtualFolderName)
        {
            var container = await GetBlobContainerAsync(blobContainerName).ConfigureAwait(false);
            BlobContinuationToken? continuationToken = null;
            List<string> blobNames = new List<string>();

            do
            {
                // A flat listing with the folder name as a plain prefix returns blobs in nested
                // folders too; the prefix is not bounded at a slash, so "docs" also matches
                // "docs2/a.txt".
                BlobResultSegment result = await container.ListBlobsSegmentedAsync(
                    virtualFolderName, true, BlobListingDetails.None, null, continuationToken, null, null).ConfigureAwait(false);

                foreach (IListBlobItem? item in result.Results)
                {
                    // A flat listing yields only blobs and no directory entries, which this cast
                    // relies on.
                    CloudBlob blob = (CloudBlob)item;
                    blobNames.Add(blob.Name);
                }

                // A null token means the last page was read; names from every page are gathered
                // before any deletion starts.
                continuationToken = result.ContinuationToken;
            }
            while (continuationToken != null);

            await DeleteBlobsAsync(blobContainerName, blobNames).ConfigureAwait(false);
        }

        /// <inheritdoc/>
        public async Task DeleteBlobsAsync(IEnumerable<string> blobNames)
            => await DeleteBlobsAsync(_options.ContainerName, blobNames).ConfigureAwait(false);

        /// <inheritdoc/>
        public async Task DeleteBlobsAsync(string blobContainerName, IEnumerable<string> blobNames)
        {
            CloudBlobContainer container = await GetBlobContainerAsync(blobContainerName).ConfigureAwait(false);
            var tasks = new List<Task>();

            // Null or empty names are skipped; an empty list still resolves, and may create, the
            // container before finishing with nothing to delete.
            foreach (string name in blobNames.Where(name => !string.IsNullOrEmpty(name)))
            {
                // All deletes run concurrently, and WhenAll waits for every one before rethrowing
                // if any failed, so some blobs may already be gone when an exception is raised.
                tasks.Add(container.GetBlockBlobReference(name).DeleteIfExistsAsync());
            }

            await Task.WhenAll(tasks).ConfigureAwait(false);
        }

        #endregion

        #region Helper methods

        /// <summary>
        /// Every public operation pays these round trips. CreateIfNotExists creates a missing
        /// container with default settings, and FetchAttributes loads its properties so that
        /// GetBlobData reads the container's actual PublicAccess setting.
        /// </summary>
        private async Task<CloudBlobContainer> GetBlobContainerAsync(string blobContainerName)
        {
            CloudBlobContainer blobContainer = _blobClient.Value.GetContainerReference(blobContainerName);
            await blobContainer.CreateIfNotExistsAsync().ConfigureAwait(false);

            await blobContainer.FetchAttributesAsync().ConfigureAwait(false);

            return blobContainer;
        }

        private BlobData GetNewBlobData(CloudBlobContainer blobContainer, string blobName, SharedAccessBlobHeaders? headers = null)
        {
            // Sets the SAS permissions to SharedAccessBlobPermissions.Create and .Write,
            // which are required for creating and uploading blob data.
            return GetBlobData(blobContainer, blobName, SharedAccessBlobPermissions.Create | SharedAccessBlobPermissions.Write, headers);
        }

        /// <summary>
        /// The read token is built first and existence is checked through that signed reference, so
        /// the check runs with the same read-only rights the caller will receive.
        /// </summary>
        private async Task<BlobData> TryGetExistingDataAsync(CloudBlobContainer blobContainer, string blobName, string contentDisposition)
        {
            var headers = new SharedAccessBlobHeaders { ContentDisposition = contentDisposition };
            var blobData = GetBlobData(blobContainer, blobName, SharedAccessBlobPermissions.Read, headers);

            if (!await blobData.Blob.ExistsAsync().ConfigureAwait(false))
            {
                throw new NotFoundException(Resources.Error_BlobNotFound);
            }

            return blobData;
        }

        private BlobData GetBlobData(
            CloudBlobContainer blobContainer,
            string blobName,
            SharedAccessBlobPermissions permissions,
            SharedAccessBlobHeaders? headers)
        {
            CloudBlockBlob blob = blobContainer.GetBlockBlobReference(blobName);

            string credentials = string.Empty;

            // Only containers with public access Off get a signature. The reference is rebuilt
            // with the signature as its credentials, so later calls on it, such as ExistsAsync,
            // authenticate with the token; blob- or container-level public access returns the
            // plain reference and empty credentials.
            if (blobContainer.Properties.PublicAccess == BlobContainerPublicAccessType.Off)
            {
                SharedAccessBlobPolicy policy = CreateSharedAccessPolicy(permissions, _options.SharedAccessExpiryTime);
                credentials = blob.GetSharedAccessSignature(policy, headers);
                blob = new CloudBlockBlob(
                        blob.Uri,
                        new StorageCredentials(credentials));
            }

            return new BlobData
            {
                Blob = blob,
                Credentials = credentials
            };
        }

        /// <summary>
        /// No start time is set, so the token is valid at once. Example: with an expiry time of 30
        /// minutes, a token issued at 10:00 UTC stops working at 10:30 UTC.
        /// </summary>
        private static SharedAccessBlobPolicy CreateSharedAccessPolicy(SharedAccessBlobPermissions permissions, TimeSpan sharedAccessExpiryTime)
        {
            return new SharedAccessBlobPolicy()
            {
                Permissions = permissions,

                // The expiry time for the blob-level shared access signature.
                SharedAccessExpiryTime = DateTime.UtcNow + sharedAccessExpiryTime
            };
        }

        #endregion

        /// <summary>
        /// Pairs the blob reference with its signature string, which stays empty for public
        /// containers.
        /// </summary>
        private class BlobData
        {
            public CloudBlob Blob { get; set; }

            public string Credentials { get; set; }
        }
    }
}
