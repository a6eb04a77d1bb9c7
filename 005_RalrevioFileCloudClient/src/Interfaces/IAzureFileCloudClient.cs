using Ralrevio.FileCloud.XchangeObjects;

namespace Ralrevio.FileCloud.Client.Interfaces;

/// <summary>
/// Provides the functionality to interact with Azure Storage.
/// </summary>
public interface IAzureFileCloudClient
{
    /// <summary>
    /// Uploads a document asynchronously.
    /// </summary>
    /// <param name="document">FileCloud document object.</param>
    /// <param name="documentStream">Document.</param>
    Task UploadDocumentAsync(FileCloudDocument document, Stream documentStream);

    /// <summary>
    /// Downloads a document asynchronously.
    /// </summary>
    /// <param name="documentUri">Document URL.</param>
    /// <returns>
    /// Document.
    /// </returns>
    Task<Stream> DownloadDocumentAsync(Uri documentUri);
}
