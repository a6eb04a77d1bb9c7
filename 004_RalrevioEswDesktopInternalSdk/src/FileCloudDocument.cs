namespace Ralrevio.Esw.DesktopInternal.Sdk;

#region Using
using System.Collections.Generic;
#endregion

/// <summary>
/// FileCloudDocument
/// </summary>
public class FileCloudDocument
{
    public FileCloudDocument()
    {
    }

    /// <summary>
    /// The type is only checked for null, so an empty type string is accepted, unlike the
    /// credentials and the file name.
    /// </summary>
    public FileCloudDocument(string credentials, Uri fileCloudUri, string fileCloudfileName,
        string fileCloudDocumentType)
    {
        // Each argument is checked before it is stored, so a bad argument leaves no half-set
        // object.
        Credentials = Check.NotNullOrWhiteSpace(credentials, nameof(credentials));
        FileCloudUri = Check.NotNull(fileCloudUri, nameof(fileCloudUri));
        FileCloudFileName = Check.NotNullOrWhiteSpace(fileCloudfileName, nameof(fileCloudfileName));
        FileCloudFileType = Check.NotNull(fileCloudDocumentType, nameof(fileCloudDocumentType));
    }

    /// <summary>
    /// Credentials for shared access signature
    /// </summary>
    public string Credentials { get; set; } = default!;

    /// <summary>
    /// Uri for FileCloud URL
    /// </summary>
    public Uri FileCloudUri { get; set; } = default!;

    /// <summary>
    /// uri with credentials
    /// </summary>
    public Uri FileCloudUriWithCredential => new($"{FileCloudUri}?{Credentials}");

    /// <summary>
    /// Document file name
    /// </summary>
    public string FileCloudFileName { get; set; } = default!;

    /// <summary>
    /// Document type like pdf, docx, xlsx, jpg
    /// </summary>
    public string FileCloudFileType { get; set; } = default!;

    /// <summary>
    /// Key/value collection for FileCloud FileHeaders
    /// </summary>
    /// <remarks>
    /// Only for Azure.
    /// </remarks>
    public IEnumerable<FileCloudHeaderItem> FileCloudFileHeaders { get; set; } = default!;

    /// <summary>
    /// A single header name/value pair for the blob; duplicate keys are allowed in the list.
    /// </summary>
    public class FileCloudHeaderItem
    {
        public FileCloudHeaderItem()
        {
        }

        public FileCloudHeaderItem(string key, string value)
        {
            Key = key;
            Value = value;
        }
        public string Key { get; set; } = default!;

        public string Value { get; set; } = default!;
    }
}
