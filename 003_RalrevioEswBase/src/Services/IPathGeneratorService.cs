using Flurl;
using System.IO;

namespace Ralrevio.Esw.Base.Services
{
    /// <summary>
    /// Path generates full document path for storing to azure storage blob.
    /// </summary>
    /// <typeparam name="TPathSegment">Object of path settings and values.</typeparam>
    public interface IPathGeneratorService<TPathSegment> where TPathSegment : class, new()
    {
        /// <summary>
        /// Gets complete file path of blob.
        /// </summary>
        /// <param name="companyId">Company identifier.</param>
        /// <param name="pathSegments">Document path configuration.</param>
        /// <param name="fileName">File name.</param>
        /// <returns>File path relative path from source directory.</returns>
        Url GetFilePath(long companyId, TPathSegment pathSegments, string fileName);

        /// <summary>
        /// Gets document name from full document path name.
        /// </summary>
        /// <param name="storageDocumentName">Path name of stored document.</param>
        /// <returns><see cref="FileInfo.Name"/> property of file.</returns>
        string GetFileName(string storageDocumentName);

        /// <summary>
        /// Gets path name of folder.
        /// </summary>
        /// <param name="companyId">Company id.</param>
        /// <param name="pathSegments">Path segments of document.</param>
        /// <returns>Folder path name.</returns>
        Url GetFolderPathName(long companyId, TPathSegment pathSegments);

        /// <summary>
        /// Create unique document name from path segments.
        /// </summary>
        /// <param name="companyId">Company identifier.</param>
        /// <param name="pathSegments">Document path configuration.</param>
        /// <returns>Unique document name on blob.</returns>
        Url CreateUniqueDocumentName(long companyId, TPathSegment pathSegments);
    }
}
