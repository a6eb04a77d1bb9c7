namespace Ralrevio.Esw.DesktopInternal.Sdk.Interfaces
{
    /// <summary>
    /// Facade over the cloudStorage copy routes.
    /// </summary>
    public interface IRalrevioCloudStorage
    {
        /// <summary>
        /// Copies documents throught .desktopinternal.
        /// Only one source document and multiple destination documents.
        /// </summary>
        /// <param name="companyId"> Company id</param>
        /// <param name="entityType"> Source entity type</param>
        /// <param name="documentId"> Source document identifier</param>
        /// <param name="destinationPath"> Destination document path</param>
        /// <param name="metaData"> Metadata</param>
        Task CopyDocuments(long companyId, int entityType, Guid documentId, string destinationPath, object metaData);

        /// <summary>
        /// Copies document from uri.
        /// </summary>
        /// <param name="companyId"></param>
        /// <param name="entityType"></param>
        /// <param name="sourceDocumentUri"></param>
        /// <param name="destinationPath"></param>
        /// <param name="metaData"></param>
        Task CopyDocumentFromUri(long companyId, int entityType, string sourceDocumentUri, string destinationPath, object metaData);
    }
}
