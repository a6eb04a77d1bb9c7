namespace Ralrevio.FileCloud.XchangeObjects;

/// <summary>
/// Blob location of a FileCloud document with the shared access signature that grants access to it.
/// </summary>
public class FileCloudDocument
{
    /// <summary>
    /// Credentials for shared access signature (the SAS query without '?').
    /// </summary>
    public string Credentials { get; set; }

    /// <summary>
    /// Uri of the blob.
    /// </summary>
    public Uri FileCloudUri { get; set; }

    /// <summary>
    /// Uri with credentials.
    /// </summary>
    public Uri FileCloudUriWithCredential => new($"{FileCloudUri}?{Credentials}");

    /// <summary>
    /// Key/value collection of headers to set on the blob (x-ms-meta-*, x-ms-blob-content-disposition).
    /// </summary>
    public IEnumerable<FileCloudHeaderItem> FileCloudFileHeaders { get; set; }

    /// <summary>
    /// A single header name/value pair for the blob.
    /// </summary>
    public class FileCloudHeaderItem
    {
        public string Key { get; set; }

        public string Value { get; set; }
    }
}
