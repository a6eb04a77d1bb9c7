using Flurl;
using System;
using System.IO;

namespace Ralrevio.Esw.Base.Services
{
    /// <summary>
    /// Base implementation for generatins paths to files or folders <see cref="IPathGeneratorService{TPathSegment}"/>.
    /// </summary>
    /// <typeparam name="TPathSegment">Object type with path parameters to resource, for example in docuware key=value.</typeparam>
    /// <seealso cref="IPathGeneratorService{TPathSegment}" />
    public abstract class PathGeneratorServiceBase<TPathSegment> : IPathGeneratorService<TPathSegment> where TPathSegment : class, new()
    {
        /// <summary>
        /// Defined root folder for files and folders for each service/application.
        /// </summary>
        protected const string CompanyFolderName = "companies";

        /// <summary>
        /// Adds path segments. More information:  https://tools.ietf.org/html/rfc3986#section-3.3.
        /// </summary>
        /// <param name="url">Url where to add path segments.</param>
        /// <param name="pathSegments">New path segments info.</param>
        /// <returns>New url with new path segments info.</returns>
        protected abstract Url AddAdditionalPathSegments(Url url, TPathSegment pathSegments);

        ///<inheritdoc/>
        public Url GetFolderPathName(long companyId, TPathSegment pathSegments)
        {
            Url url = GetCompanyFolderPath(companyId);
            url = AddAdditionalPathSegments(url, pathSegments);
            // The trailing slash marks a folder, e.g. company 42 gives "companies/42/" followed by
            // the extra segments and "/".
            return url + "/";
        }

        /// <inheritdoc/>
        public string GetFileName(string storageDocumentName)
        {
            // Keeps only the part after the last separator, e.g. "companies/42/a/report.pdf" gives
            // "report.pdf".
            return Path.GetFileName(storageDocumentName);
        }

        /// <inheritdoc/>
        public Url GetFilePath(long companyId, TPathSegment pathSegments, string fileName)
        {
            return GetFolderPathName(companyId, pathSegments)
                .AppendPathSegment(fileName, false);
        }

        /// <inheritdoc/>
        public Url CreateUniqueDocumentName(long companyId, TPathSegment pathSegments)
        {
            // A new GUID is the file name, so two calls never produce the same path in practice.
            string fileName = Guid.NewGuid().ToString();
            return GetFilePath(companyId, pathSegments, fileName);
        }

        private static Url GetCompanyFolderPath(long companyId)
        {
            return new Url(CompanyFolderName)
                .AppendPathSegment($"{companyId}/", false);
        }
    }
}
