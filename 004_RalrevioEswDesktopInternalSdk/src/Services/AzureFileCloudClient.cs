/*
 * Moves document content to and from Azure Blob Storage through BlobClient objects built from a
 * full URI, so access credentials must ride in the URI query. Upload writes the content, then sets
 * an optional content disposition, then replaces the blob metadata from prefixed headers, in that
 * order because the later two calls act on the blob the first one creates.
 */
using System.IO;
using System.Linq;
using Azure.Storage.Blobs;
using Azure.Storage.Blobs.Models;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Services;

internal static class AzureFileCloudClient
{
    /// <summary>
    /// Metadata header keys carry this prefix and lose it before sending, so x-ms-meta-author
    /// becomes the metadata key author.
    /// </summary>
    private static readonly string _metaHeaderPrefix = "x-ms-meta-";
    private static readonly string _contentDispositionHeader = "x-ms-blob-content-disposition";

    public static async Task UploadDocumentAsync(FileCloudDocument document, Stream documentStream)
    {
        var cloudBlobClient = new BlobClient(document.FileCloudUriWithCredential);

        await cloudBlobClient.UploadAsync(documentStream)
             .ConfigureAwait(false);

        await SetBlobContentDispositionAsync(cloudBlobClient, document).ConfigureAwait(false);

        await SetBlobMetaDataAsync(cloudBlobClient, document).ConfigureAwait(false);
    }

    /// <summary>
    /// Returns the stream positioned at its start; the caller owns and disposes it.
    /// </summary>
    public static async Task<Stream> DownloadDocumentAsync(Uri documentUri)
    {
        var cloudBlobClient = new BlobClient(documentUri);
        var documentStream = new MemoryStream();
        await cloudBlobClient.DownloadToAsync(documentStream).ConfigureAwait(false);
        documentStream.Position = 0;
        return documentStream;
    }

    private static async Task SetBlobContentDispositionAsync(BlobClient blobClient, FileCloudDocument fileCloudDocument)
    {
        // A null header list yields null and skips the call; only the first header with this
        // exact, case-sensitive key is used.
        var contentDispositionHeader = fileCloudDocument.FileCloudFileHeaders
            ?.FirstOrDefault(h => h.Key == _contentDispositionHeader);
        if (contentDispositionHeader is not null)
        {
            await blobClient.SetHttpHeadersAsync(new BlobHttpHeaders
            {
                ContentDisposition = contentDispositionHeader.Value
            }).ConfigureAwait(false);
        }
    }

    private static async Task SetBlobMetaDataAsync(BlobClient blobClient, FileCloudDocument fileCloudDocument)
    {
        // The dictionary is sent even when empty, so SetMetadataAsync runs on every upload.
        var metaData = new Dictionary<string, string>();

        var metaHeaders = fileCloudDocument.FileCloudFileHeaders
            ?.Where(h => h.Key.StartsWith(_metaHeaderPrefix))
            .ToList();
        foreach (var metaHeader in metaHeaders ?? Enumerable.Empty<FileCloudDocument.FileCloudHeaderItem>())
        {
            // Indexer assignment means two headers that strip to the same key keep the later value
            // instead of throwing.
            metaData[metaHeader.Key.Remove(0, _metaHeaderPrefix.Length)] = metaHeader.Value;
        }

        await blobClient.SetMetadataAsync(metaData).ConfigureAwait(false);
    }
}
