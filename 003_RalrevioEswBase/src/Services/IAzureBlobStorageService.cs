using Ralrevio.Esw.Base.Domain;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Services
{
    public interface IAzureBlobStorageService
    {
        /// <summary>
        /// Checks whether blob with <paramref name="blobName"/> exists.
        /// </summary>
        /// <param name="blobName">Blob file name.</param>
        /// <returns>
        ///   <see langword="true"/> when object exists otherwise <see langword="false"/>.
        /// </returns>
        Task<bool> ExistsBlobAsync(string blobName);

        /// <summary>
        /// Checks whether blob with <paramref name="blobName"/> exists.
        /// </summary>
        /// <param name="blobContainerName">Blob container name.</param>
        /// <param name="blobName">Blob file name.</param>
        /// <returns>
        ///   <see langword="true"/> when object exists otherwise <see langword="false"/>.
        /// </returns>
        Task<bool> ExistsBlobAsync(string blobContainerName, string blobName);

        /// <summary>
        /// Generates shared access signature for upload file to blob storage.
        /// </summary>
        /// <param name="blobName">Document file name with extension.</param>
        /// <returns>Object containing uri and shared access signature.</returns>
        Task<BlobAccessData> GetBlobAccessDataForUploadAsync(string blobName);

        /// <summary>
        /// Generates shared access signature for upload file to blob storage.
        /// </summary>
        /// <param name="blobContainerName">Blob container name.</param>
        /// <param name="blobName">Document file name with extension.</param>
        /// <returns>Object containing uri and shared access signature.</returns>
        Task<BlobAccessData> GetBlobAccessDataForUploadAsync(string blobContainerName, string blobName);

        /// <summary>
        /// Generates shared access signature for upload file to blob storage.
        /// </summary>
        /// <param name="blobName">Document file name with extension.</param>
        /// <param name="mimeType">Document mime type.</param>
        /// <returns>Object containing uri and shared access signature.</returns>
        Task<BlobAccessData> GetBlobAccessDataForUploadWithMimeTypeAsync(string blobName, string mimeType);

        /// <summary>
        /// Generates shared access signature for upload file to blob storage.
        /// </summary>
        /// <param name="blobContainerName">Blob container name.</param>
        /// <param name="blobName">Document file name with extension.</param>
        /// <param name="mimeType">Document mime type.</param>
        /// <returns>Object containing uri and shared access signature.</returns>
        Task<BlobAccessData> GetBlobAccessDataForUploadWithMimeTypeAsync(string blobContainerName, string blobName, string mimeType);

        /// <summary>
        /// Get blob access data for view use.
        /// </summary>
        /// <param name="blobName">Document file name with extension.</param>
        /// <returns>Object containing uri and shared access signature.</returns>
        Task<BlobAccessData> GetBlobAccessDataForViewAsync(string blobName);

        /// <summary>
        /// Get blob access data for view use.
        /// </summary>
        /// <param name="blobContainerName">Blob container name.</param>
        /// <param name="blobName">Document file name with extension.</param>
        /// <returns>Object containing uri and shared access signature.</returns>
        Task<BlobAccessData> GetBlobAccessDataForViewAsync(string blobContainerName, string blobName);

        /// <summary>
        /// Get blob access data for download use.
        /// </summary>
        /// <param name="blobName">Document file name with extension.</param>
        /// <returns>Object containing uri and shared access signature.</returns>
        Task<BlobAccessData> GetBlobAccessDataForDownloadAsync(string blobName);

        /// <summary>
        /// Get blob access data for download use.
        /// </summary>
        /// <param name="blobName">Document file name with extension.</param>
        /// <param name="fileName">Storage file name.</param>
        /// <returns>Object containing uri and shared access signature.</returns>
        Task<BlobAccessData> GetBlobAccessDataForDownloadAsync(string blobName, string fileName);

        /// <summary>
        /// Get blob access data for download use.
        /// </summary>
        /// <param name="blobContainerName">Blob container name.</param>
        /// <param name="blobName">Document file name with extension.</param>
        /// <param name="fileName">Storage file name.</param>
        /// <returns>Object containing uri and shared access signature.</returns>
        Task<BlobAccessData> GetBlobAccessDataForDownloadAsync(string blobContainerName, string blobName, string fileName);

        /// <summary>
        /// Deletes the given blobs from blob storage.
        /// </summary>
        /// <param name="blobNames">Names of blobs to be deleted.</param>
        /// <seealso cref="DeleteBlobAsync(string)"/>
        /// <seealso cref="DeleteBlobAsync(string, string)"/>
        Task DeleteBlobsAsync(IEnumerable<string> blobNames);

        /// <summary>
        /// Deletes the given blobs from blob storage.
        /// </summary>
        /// <param name="blobContainerName">Blob container name.</param>
        /// <param name="blobNames">Names of blobs to be deleted.</param>
        /// <seealso cref="DeleteBlobAsync(string)"/>
        /// <seealso cref="DeleteBlobAsync(string, string)"/>
        Task DeleteBlobsAsync(string blobContainerName, IEnumerable<string> blobNames);

        /// <summary>
        /// Deletes the given virtual folder.
        /// </summary>
        /// <param name="virtualFolderName">Virtual folder name.</param>
        /// <seealso cref="DeleteBlobAsync(string)"/>
        Task DeleteBlobsAsync(string virtualFolderName);

        /// <summary>
        /// Deletes the given virtual folder from the given blob container.
        /// </summary>
        /// <param name="blobContainerName">Blob container name.</param>
        /// <param name="virtualFolderName">Virtual folder name.</param>
        /// <seealso cref="DeleteBlobAsync(string)"/>
        Task DeleteBlobsAsync(string blobContainerName, string virtualFolderName);

        /// <summary>
        /// Deletes the given blob from blob storage.
        /// </summary>
        /// <param name="blobName">Name of blob to be deleted.</param>
        /// <seealso cref="DeleteBlobAsync(string, string)"/>
        /// <seealso cref="DeleteBlobsAsync(string)"/>
        /// <seealso cref="DeleteBlobsAsync(string, string)"/>
        Task DeleteBlobAsync(string blobName);

        /// <summary>
        /// Deletes the given blob from the given blob container.
        /// </summary>
        /// <param name="blobContainerName">Blob container name.</param>
        /// <param name="blobName">Name of blob to be deleted.</param>
        /// <seealso cref="DeleteBlobAsync(string)"/>
        /// <seealso cref="DeleteBlobsAsync(string)"/>
        /// <seealso cref="DeleteBlobsAsync(string, string)"/>
        Task DeleteBlobAsync(string blobContainerName, string blobName);
    }
}
