// Part of the cloud API stand-in: the blob side of the document store, in Azurite (the real Azure
// Storage emulator). One container per subscription; the stand-in hands out SAS addresses and the
// clients move the bytes themselves, as with the real service.
using Azure;
using Azure.Storage.Blobs;
using Azure.Storage.Blobs.Models;
using Azure.Storage.Sas;

namespace CloudApi;

public sealed class BlobStorage
{
    private readonly BlobServiceClient _service;
    private readonly TimeSpan _sasLifetime;
    private static readonly HttpClient Http = new();

    public BlobStorage(string connectionString, TimeSpan sasLifetime)
    {
        _service = new BlobServiceClient(connectionString);
        _sasLifetime = sasLifetime;
    }

    public BlobClient Blob(string container, string blobName) =>
        _service.GetBlobContainerClient(container).GetBlobClient(blobName);

    public void EnsureContainer(string container) =>
        _service.GetBlobContainerClient(container).CreateIfNotExists();

    /// <summary>Blob address without query, and the SAS query (without '?') that grants <paramref name="permissions"/>.</summary>
    public (Uri BlobUri, string Sas) IssueSas(string container, string blobName, BlobSasPermissions permissions)
    {
        var blob = Blob(container, blobName);
        var sasUri = blob.GenerateSasUri(permissions, DateTimeOffset.UtcNow.Add(_sasLifetime));
        return (blob.Uri, sasUri.Query.TrimStart('?'));
    }

    /// <summary>Size and content type of the blob, or null when nothing was uploaded.</summary>
    public async Task<BlobProperties?> GetPropertiesAsync(string container, string blobName)
    {
        try
        {
            return (await Blob(container, blobName).GetPropertiesAsync()).Value;
        }
        catch (RequestFailedException ex) when (ex.Status == 404)
        {
            return null;
        }
    }

    public async Task CopyAsync(string container, string sourceBlob, string targetBlob)
    {
        var source = (await Blob(container, sourceBlob).DownloadContentAsync()).Value;
        await Blob(container, targetBlob).UploadAsync(source.Content, new BlobUploadOptions
        {
            HttpHeaders = new BlobHttpHeaders { ContentType = source.Details.ContentType, ContentDisposition = source.Details.ContentDisposition },
            Metadata = source.Details.Metadata,
        });
    }

    /// <summary>Fetches <paramref name="sourceUri"/> (any address on this machine, e.g. a SAS address).</summary>
    /// <returns>The content and the file name that the source gives in Content-Disposition, if any.</returns>
    public static async Task<(byte[] Content, string? FileName)> FetchAsync(Uri sourceUri)
    {
        using var response = await Http.GetAsync(sourceUri);
        response.EnsureSuccessStatusCode();
        var disposition = response.Content.Headers.ContentDisposition;
        return (await response.Content.ReadAsByteArrayAsync(), disposition?.FileNameStar ?? disposition?.FileName?.Trim('"'));
    }

    public Task UploadAsync(string container, string blobName, byte[] content) =>
        Blob(container, blobName).UploadAsync(BinaryData.FromBytes(content), overwrite: true);

    public Task DeleteAsync(string container, string blobName) =>
        Blob(container, blobName).DeleteIfExistsAsync();
}
