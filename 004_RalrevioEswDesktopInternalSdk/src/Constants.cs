/*
 * Relative route templates for the REST API, used in the Refit attributes on IApiService. Refit
 * fills braced placeholders such as {companyId} from method parameters of the same name. Several
 * routes are built by joining constants, for example COMPANIES + SUBSCRIPTIONS.
 */
namespace Ralrevio.Esw.DesktopInternal.Sdk
{
    public static class Constants
    {
        public const string DOCUMENTS = "/companies/{companyId}/documents";
        public const string DOCUMENT_RIGHTS = "/companies/{companyId}/documentrights";
        public const string SUBSCRIPTIONS = "/subscriptions";
        /// <summary>
        /// Expands to /companies/{companyId}/documents/folder, so folder routes share the document
        /// prefix.
        /// </summary>
        public const string FOLDER = DOCUMENTS + "/folder";
        public const string RECYCLE_BIN = DOCUMENTS + "/recycle-bin";
        public const string USERS = "/users";
        public const string VERSIONS = "/companies/{companyId}/versions";
        public const string VERSIONS_V2 = "/companies/{companyId}/versions/v2";
        public const string COMPANIES = "/companies/{companyId}";
        public const string COMPANIES_WITH_USER_ROLES = "/companiesWithUserRoles";
        public const string RECEIPTS = "/companies/{companyId}/mydocuments/receipts";
        public const string LICENSES = "/companies/{companyId}/licenses";
        public const string CLOUDSTORAGE = "/companies/{companyId}/cloudStorage/{entityType}/{documentId}";
        public const string RECEIVED_INVOICES = "/companies/{companyId}/mydocuments/receivedInvoices";
        public const string INVOICES = "/companies/{companyId}/mydocuments/invoices";
        public const string OPENBANKING = "/companies/{companyId}/openbanking";
        /// <summary>
        /// Suffix appended to INVOICES, RECEIVED_INVOICES or RECEIPTS, giving for example
        /// .../mydocuments/receipts/v2/lockTypeBatch.
        /// </summary>
        public const string LOCK_TYPE_BATCH_V2 = "/v2/lockTypeBatch";
        public const string UNLOCK_TYPE_BATCH_V2 = "/v2/unlockTypeBatch";

    }
}
