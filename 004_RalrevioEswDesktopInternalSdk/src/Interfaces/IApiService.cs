using Ralrevio.Esw.DesktopInternal.Sdk.Models;
using static Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchRenameFoldersPrevalidate;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.Companies;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.Export;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.Item;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.Licenses;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking;
using Refit;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Interfaces
{
    /// <summary>
    /// Refit contract for the service. Every call sends the ApplicationType header as an int, and
    /// any route holding {companyId} takes it from the companyId parameter.
    /// </summary>
    [Headers("Content-Type: application/json")]
    public interface IApiService
    {
        /// <summary>
        /// Returns all companies for user.
        /// </summary>
        /// <param name="applicationType"></param>
        /// <param name="registrationId"></param>
        /// <connector>GET /companiesWithUserRoles</connector>
        [Get(Constants.COMPANIES_WITH_USER_ROLES + "?RegistrationId={registrationId}")]
        Task<IEnumerable<Company>> GetCompaniesAsync([Header("ApplicationType")] int applicationType, string registrationId);


        // Subscription calls
        /// <summary>
        /// Gets subscription.
        /// </summary>
        /// <param name="applicationType">Application Type.</param>
        /// <param name="companyId">Company Id</param>
        /// <connector>GET /companies/{companyId}/subscriptions</connector>
        [Get(Constants.COMPANIES + Constants.SUBSCRIPTIONS)]
        Task<Subscription> GetSubcriptionAsync([Header("ApplicationType")] int applicationType, long companyId);

        /// <summary>
        /// Puts a subscription asynchronous.
        /// </summary>
        /// <param name="applicationType">The application type.</param>
        /// <param name="companyId">Company Id</param>
        /// <param name="subscription">The subscription.</param>
        /// <connector>PUT /companies/{companyId}/subscriptions</connector>
        [Put(Constants.COMPANIES + Constants.SUBSCRIPTIONS)]
        Task UpdateSubcriptionAsync([Header("ApplicationType")] int applicationType, long companyId, UpdateSubscription subscription);

        /// <summary>
        /// Sets user role in subscription.
        /// </summary>
        /// <param name="applicationType">The application type.</param>
        /// <param name="companyId">Company Id</param>
        /// <param name="userRole">The user role.</param>
        /// <connector>POST /companies/{companyId}/subscriptions/role</connector>
        [Post(Constants.COMPANIES + Constants.SUBSCRIPTIONS + "/role")]
        Task SetUserRoleInSubscription([Header("ApplicationType")] int applicationType, long companyId, SetUserRole userRole);

        /// <summary>
        /// Gets the user role in subscription.
        /// </summary>
        /// <param name="applicationType">The application type.</param>
        /// <param name="companyId">Company Id</param>
        /// <connector>Get /companies/{companyId}/subscriptions/role</connector>
        [Get(Constants.COMPANIES + Constants.SUBSCRIPTIONS + "/role")]
        Task<GetRole> GetCurrentUserRole([Header("ApplicationType")] int applicationType, long companyId);

        /// <summary>
        /// Removes the user from subscription.
        /// </summary>
        /// <param name="applicationType">The application type.</param>
        /// <param name="companyId">Company Id</param>
        /// <param name="userId">The user identifier.</param>
        /// <param name="contactEmail">The contact Email.</param>
        /// <param name="contactPhone">The contact phone.</param>
        /// <connector>DELETE /companies/{companyId}/subscriptions/role/{userId}</connector>
        [Delete(Constants.COMPANIES + Constants.SUBSCRIPTIONS + "/role/{userId}?contactEmail={contactEmail}&contactPhone={contactPhone}")]
        Task RemoveUserFromSubscription([Header("ApplicationType")] int applicationType, long companyId, long userId, string contactEmail, string contactPhone);

        /// <summary>
        /// Deletes the subscription invitation.
        /// </summary>
        /// <param name="applicationType">The application type.</param>
        /// <param name="companyId">Company Id</param>
        /// <param name="email">The email.</param>
        /// <param name="contactEmail">The contact Email.</param>
        /// <param name="contactPhone">The contact phone.</param>
        /// <connector>DELETE /companies/{companyId}/subscriptions/role/invitation/{email}</connector>
        [Delete(Constants.COMPANIES + Constants.SUBSCRIPTIONS + "/role/invitation/{email}?contactEmail={contactEmail}&contactPhone={contactPhone}")]
        Task DeleteSubscriptionInvitation([Header("ApplicationType")] int applicationType, long companyId, string email, string contactEmail, string contactPhone);

        /// <summary>
        /// Gets all subscription users.
        /// </summary>
        /// <param name="applicationType"></param>
        /// <param name="companyId"></param>
        /// <connector>GET /companies/{companyId}/subscriptions/role/users</connector>
        [Get(Constants.COMPANIES + Constants.SUBSCRIPTIONS + "/role/users")]
        Task<IEnumerable<GetSubscriptionRole>> GetAllSubscriptionUsers([Header("ApplicationType")] int applicationType, long companyId);
        // End subscription calls

        // Document calls
        /// <summary>
        /// Creates the document.
        /// </summary>
        /// <param name="applicationType">The application type.</param>
        /// <param name="companyId">Company Id</param>
        /// <param name="document">The document.</param>
        /// <returns>Document shared access signature.</returns>
        /// <connector>POST /documents</connector>
        [Post(Constants.DOCUMENTS)]
        Task<DocumentSharedAccessSignature> CreateDocumentAsync([Header("ApplicationType")] int applicationType, long companyId, CreateDocument document);

        /// <summary>
        /// Gets the document asynchronous.
        /// </summary>
        /// <param name="applicationType">The application type.</param>
        /// <param name="companyId">Company Id</param>
        /// <param name="id">The document identifier.</param>
        /// <connector>GET /documents/{id}</connector>
        [Get(Constants.DOCUMENTS + "/{id}")]
        Task<Document> GetDocumentAsync([Header("ApplicationType")] int applicationType, long companyId, [AliasAs("id")] Guid documentId);

        /// <summary>
        /// The id parameter fills {id}, and the status body is sent as JSON.
        /// </summary>
        [Put(Constants.DOCUMENTS + "/{id}/update-status")]
        Task UpdateDocumentStatusAsync([Header("ApplicationType")] int applicationType, long companyId, Guid id, UpdateDocumentStatus document);

        /// <summary>
        /// The metadata body is sent as JSON to the document's update-metadata route.
        /// </summary>
        [Put(Constants.DOCUMENTS + "/{id}/update-metadata")]
        Task UpdateDocumentMetaDataAsync([Header("ApplicationType")] int applicationType, long companyId, Guid id, UpdateDocumentMetaData document);

        /// <summary>
        /// Moves the document with this id; the move details are sent in the body.
        /// </summary>
        [Put(Constants.DOCUMENTS + "/{id}/move")]
        Task MoveDocument([Header("ApplicationType")] int applicationType, long companyId, Guid id, MoveDocument moveDocument);

        /// <connector>Put /documents/{id}/rename</connector>
        [Put(Constants.DOCUMENTS + "/{id}/rename")]
        Task RenameDocument([Header("ApplicationType")] int applicationType, long companyId, Guid id, RenameDocument renameDocument);

        /// <connector>Delete /documents/{id}</connector>
        [Delete(Constants.DOCUMENTS + "/{id}?recursive={recursive}")]
        Task DeleteDocumentAsync([Header("ApplicationType")] int applicationType, long companyId, Guid id, bool recursive);

        /// <connector>Delete /documents/{id}/hard</connector>
        [Delete(Constants.DOCUMENTS + "/{id}/hard?recursive={recursive}")]
        Task HardDeleteDocumentAsync([Header("ApplicationType")] int applicationType, long companyId, Guid id, bool recursive);

        /// <connector>Get /documents/{id}/thumbnail</connector>
        [Get(Constants.DOCUMENTS + "/{id}/thumbnail")]
        Task<FolderContentItemWithThumbnail<object>> GetDocumentWithThumbnailAsync([Header("ApplicationType")] int applicationType, long companyId, Guid id);

        /// <summary>
        /// Declared as GET even though the name says it deletes; {userId} fills the document-id
        /// slot of the route.
        /// </summary>
        [Get(Constants.DOCUMENTS + "/{userId}/hard/all")]
        Task DeleteAllDocumentsForUserAsync([Header("ApplicationType")] int applicationType, long companyId, long userId);
        // End document calls

        // Folders
        /// <summary>
        /// Gets the folder asynchronous.
        /// </summary>
        /// <param name="applicationType">The application type.</param>
        /// <param name="companyId">Company Id</param>
        /// <param name="path">The path.</param>
        /// <param name="createIfNotExist">if set to <c>true</c> [create if not exist].</param>
        /// <connector>GET /documents/folder</connector>
        [Get(Constants.FOLDER + "?path={path}&createIfNotExist={createIfNotExist}")]
        Task<FolderContent> GetFolderContentAsync([Header("ApplicationType")] int applicationType, long companyId, string path, bool createIfNotExist);

        /// <summary>
        /// Gets the folder id asynchronous.
        /// </summary>
        /// <param name="applicationType">The application type.</param>
        /// <param name="companyId">Company Id</param>
        /// <param name="path">The path.</param>
        /// <param name="createIfNotExist">if set to <c>true</c> [create if not exist].</param>
        /// <connector>GET /documents/folder/id</connector>
        [Get(Constants.FOLDER + "/id?path={path}&createIfNotExist={createIfNotExist}")]
        Task<Guid> GetFolderIdAsync([Header("ApplicationType")] int applicationType, long companyId, string path = null, bool createIfNotExist = false);

        /// <summary>
        /// Like GetFolderIdAsync, but the path is resolved under parentId; a null path is left out
        /// of the query by Refit.
        /// </summary>
        [Get(Constants.FOLDER + "/id?path={path}&parentId={parentId}&createIfNotExist={createIfNotExist}")]
        Task<Guid> GetFolderIdFromParentAsync([Header("ApplicationType")] int applicationType, long companyId, Guid parentId, string path = null, bool createIfNotExist = false);

        /// <summary>
        /// Looks the folder up by id rather than by path.
        /// </summary>
        [Get(Constants.FOLDER + "/{id}")]
        Task<FolderContent> GetFolderContentByIdAsync([Header("ApplicationType")] int applicationType, long companyId, Guid id);

        /// <connector>Get /folder/{id}/notEmpty</connector>
        [Get(Constants.FOLDER + "/{id}/notEmpty?recursive={recursive}")]
        Task<bool> CheckIfFolderContainsAnyFilesAsync([Header("ApplicationType")] int applicationType, long companyId, Guid id, bool recursive);

        /// <connector>Put /documents/folder/{id}/batch-rename</connector>
        [Put(Constants.FOLDER + "/{id}/batch-rename")]
        Task BatchRenameFoldersAsync([Header("ApplicationType")] int applicationType, long companyId, Guid id, BatchRenameFolders payload);

        /// <summary>
        /// POST, not PUT, so the rename can be checked before BatchRenameFoldersAsync applies it.
        /// </summary>
        [Post(Constants.FOLDER + "/{id}/batch-rename-prevalidate")]
        Task<BatchRenameFoldersPrevalidateResponse> BatchRenameFoldersPrevalidateAsync([Header("ApplicationType")] int applicationType, long companyId, Guid id, BatchRenameFoldersPrevalidate payload);

        /// <summary>
        /// Moves and renames a folder in one call.
        /// </summary>
        [Put(Constants.FOLDER + "/{id}/move-rename")]
        Task MoveRenameFolderAsync([Header("ApplicationType")] int applicationType, long companyId, Guid id, MoveRenameFolder payload);

        /// <connector>Get /documents/folder/{id}/thumbnails</connector>
        [Get(Constants.FOLDER + "/{id}/thumbnails")]
        Task<FolderContentWithThumbnails> GetFolderContentWithThumbnailsAsync([Header("ApplicationType")] int applicationType, long companyId, Guid id);

        // End folder

        // Recycle bin
        /// <connector>Get /documents/recycle-bin</connector>
        [Get(Constants.RECYCLE_BIN)]
        Task<IEnumerable<DeletedDocumentHeader>> GetRecycleBinAsync([Header("ApplicationType")] int applicationType, long companyId);

        /// <connector>Delete /documents/recycle-bin</connector>
        [Delete(Constants.RECYCLE_BIN)]
        Task EmptyRecycleBinAsync([Header("ApplicationType")] int applicationType, long companyId);
        // End recycle bin

        [Put(Constants.INVOICES + Constants.LOCK_TYPE_BATCH_V2)]
        public Task<object> LockTypeBatchInvoices([Header("ApplicationType")] int applicationType, long companyId, BatchLockStatus batchLockStatus);

        /// <summary>
        /// Same lock body as for invoices, sent to the received-invoices route.
        /// </summary>
        [Put(Constants.RECEIVED_INVOICES + Constants.LOCK_TYPE_BATCH_V2)]
        public Task<object> LockTypeBatchReceivedInvoices([Header("ApplicationType")] int applicationType, long companyId, BatchLockStatus batchLockStatus);

        /// <summary>
        /// Same lock body, sent to the receipts route.
        /// </summary>
        [Put(Constants.RECEIPTS + Constants.LOCK_TYPE_BATCH_V2)]
        public Task<object> LockTypeBatchReceipts([Header("ApplicationType")] int applicationType, long companyId, BatchLockStatus batchLockStatus);

        /// <summary>
        /// The unlock body type differs from the lock one; the route uses UNLOCK_TYPE_BATCH_V2.
        /// </summary>
        [Put(Constants.INVOICES + Constants.UNLOCK_TYPE_BATCH_V2)]
        public Task<object> UnlockTypeBatchInvoices([Header("ApplicationType")] int applicationType, long companyId, BatchUnlockStatus batchUnlockStatus);

        /// <summary>
        /// Unlock for received invoices.
        /// </summary>
        [Put(Constants.RECEIVED_INVOICES + Constants.UNLOCK_TYPE_BATCH_V2)]
        public Task<object> UnlockTypeBatchReceivedInvoices([Header("ApplicationType")] int applicationType, long companyId, BatchUnlockStatus batchUnlockStatus);

        /// <summary>
        /// Unlock for receipts.
        /// </summary>
        [Put(Constants.RECEIPTS + Constants.UNLOCK_TYPE_BATCH_V2)]
        public Task<object> UnlockTypeBatchReceipts([Header("ApplicationType")] int applicationType, long companyId, BatchUnlockStatus batchUnlockStatus);

        /// <summary>
        /// Sets user rights to specific document.
        /// </summary>
        /// <param name="applicationType">The application type.</param>
        /// <param name="companyId">Company Id</param>
        /// <param name="documentId">The document identifier.</param>
        /// <param name="userDocumentRights">The user document rights.</param>
        /// <connector>POST /companies/{companyId}/documentrights/{documentId} </connector>
        [Post(Constants.DOCUMENT_RIGHTS + "/{documentId}")]
        Task SetDocumentRights([Header("ApplicationType")] int applicationType, long companyId, Guid documentId, UserRights userDocumentRights);

        /// <summary>
        /// Sets user rights to specific document by email invitation.
        /// </summary>
        /// <param name="applicationType"></param>
        /// <param name="companyId">Company Id</param>
        /// <param name="documentId"></param>
        /// <param name="invitation"></param>
        /// <connector>POST /companies/{companyId}/documentrights/{documentId}/invitation </connector>
        [Post(Constants.DOCUMENT_RIGHTS + "/{documentId}/invitation")]
        Task SetDocumentRights([Header("ApplicationType")] int applicationType, long companyId, Guid documentId, DocumentRightsInvitation invitation);

        /// <summary>
        /// Remove user rights to specific document.
        /// </summary>
        /// <param name="applicationType">The application type.</param>
        /// <param name="companyId">Company Id</param>
        /// <param name="documentId">The document identifier.</param>
        /// <param name="userId">The user identifier.</param>
        /// <connector>DELETE /companies/{companyId}/documentrights/{documentId}/{userId}</connector>
        [Delete(Constants.DOCUMENT_RIGHTS + "/{documentId}/{userId}")]
        Task RemoveDocumentRights([Header("ApplicationType")] int applicationType, long companyId, Guid documentId, long userId);

        /// <summary>
        /// Remove user rights to specific document.
        /// </summary>
        /// <param name="applicationType">The application type.</param>
        /// <param name="companyId">Company Id</param>
        /// <param name="documentId"></param>
        /// <param name="userEmail"></param>
        /// <connector>DELETE /companies/{companyId}/documentrights/{documentId}/invitation/{userEmail} </connector>
        [Delete(Constants.DOCUMENT_RIGHTS + "/{documentId}/invitation/{userEmail}")]
        Task RemoveDocumentRights([Header("ApplicationType")] int applicationType, long companyId, Guid documentId, string userEmail);

        /// <summary>
        /// Gets user document rights.
        /// </summary>
        /// <param name="applicationType">The application type.</param>
        /// <param name="companyId">Company Id</param>
        /// <param name="documentId">The document identifier.</param>
        /// <connector>GET /companies/{companyId}/documentrights/{documentId}</connector>
        [Get(Constants.DOCUMENT_RIGHTS + "/{documentId}")]
        Task<DocumentRights> GetUserRightsForDocument([Header("ApplicationType")] int applicationType, long companyId, Guid documentId);

        /// <summary>
        /// Gets user rights to all documents.
        /// </summary>
        /// <param name="applicationType">The application type.</param>
        /// <param name="companyId">Company Id</param>
        /// <connector>GET /companies/{companyId}/documentrights</connector>
        [Get(Constants.DOCUMENT_RIGHTS)]
        Task<IEnumerable<DocumentRights>> GetAllUsersDocumentRights([Header("ApplicationType")] int applicationType, long companyId);

        /// <summary>
        /// Gets all users with rights for specific document.
        /// </summary>
        /// <param name="applicationType">The application type.</param>
        /// <param name="companyId">Company Id</param>
        /// <param name="documentId">The document identifier.</param>
        /// <connector>GET /companies/{companyId}/documentrights/{documentId}/all</connector>
        [Get(Constants.DOCUMENT_RIGHTS + "/{documentId}/all")]
        Task<IEnumerable<UserRights>> GetAllUsersWithRightsForDocument([Header("ApplicationType")] int applicationType, long companyId, Guid documentId);
        // End document rights calls

        /// <summary>
        /// Gets user info.
        /// </summary>
        /// <param name="applicationType"> Application type.</param>
        /// <connector>GET /users</connector>
        [Get(Constants.USERS)]
        Task<User> GetCurrentUserInfo([Header("ApplicationType")] int applicationType);

        /// <summary>
        /// Deletes the currrent user asynchronous.
        /// </summary>
        /// <param name="applicationType">The application type.</param>
        [Delete(Constants.USERS)]
        Task DeleteCurrentUser([Header("ApplicationType")] int applicationType);

        /// <summary>
        /// Creates the version asynchronous.
        /// </summary>
        /// <param name="applicationType">Application type.</param>
        /// <param name="payload">Version data.</param>
        /// <connector>POST /versions</connector>
        [Post(Constants.VERSIONS)]
        Task<Guid> CreateVersionAsync([Header("ApplicationType")] int applicationType, long companyId, CreateVersion payload);

        /// <summary>
        /// Creates the version zip asynchronous.
        /// </summary>
        /// <param name="applicationType">Application type.</param>
        /// <param name="payload">Version data.</param>
        /// <connector>POST /versions/v2</connector>
        [Post(Constants.VERSIONS_V2)]
        Task<Stream> CreateVersionV2Async([Header("ApplicationType")] int applicationType, long companyId, CreateVersion payload);

        /// <summary>
        /// Gets the version asynchronous.
        /// </summary>
        /// <param name="applicationType">Application type.</param>
        /// <param name="versionId">The version identifier.</param>
        /// <connector>GET /versions/{id}</connector>
        [Get(Constants.VERSIONS + "/{versionId}")]
        Task<Models.Version> GetVersionAsync([Header("ApplicationType")] int applicationType, long companyId, Guid versionId);

        /// <summary>
        /// Gets all versions asynchronous.
        /// </summary>
        /// <param name="applicationType">Application type.</param>
        /// <connector>GET /versions</connector>
        [Get(Constants.VERSIONS)]
        Task<IEnumerable<Models.Version>> GetAllVersionsAsync([Header("ApplicationType")] int applicationType, long companyId);

        /// <summary>
        /// Restores the version asynchronous.
        /// </summary>
        /// <param name="applicationType">Application type.</param>
        /// <connector>POST /companies/{companyId}/versions/{versionId}/restore</connector>
        [Post(Constants.VERSIONS + "/{versionId}/restore?isDesktop={isDesktop}&desktopFolderName={desktopFolderName}")]
        Task RestoreVersionAsync(
            [Header("ApplicationType")] int applicationType,
            long companyId,
            Guid versionId,
            bool isDesktop = true,
            string desktopFolderName = null);

        /// <summary>
        /// Restores the version asynchronous.
        /// </summary>
        /// <param name="applicationType">Application type.</param>
        /// <connector>POST /companies/{companyId}/versions/v2/{versionId}/restore</connector>
        [Post(Constants.VERSIONS_V2 + "/{versionId}/restore")]
        Task RestoreVersionV2Async(
            [Header("ApplicationType")] int applicationType,
            long companyId,
            Guid versionId,
            [Body] Stream versionDocuments);

        //RECEIPTS

        [Get(Constants.RECEIPTS + "/v2/Export?sinceExportRelevantChanged={lastModifiedTimeStamp}&deliveryDateFrom={dateFrom}&deliveryDateTo={dateTo}")]
        Task<ExportResult<IEnumerable<Receipt>>> GetReceiptsAsync(
            [Header("ApplicationType")] int applicationType,
            long companyId,
            DateTimeOffset? lastModifiedTimeStamp,
            DateTime? dateFrom,
            DateTime? dateTo);

        //RECEIVED INVOICES

        [Get(Constants.RECEIVED_INVOICES + "/v2/Export?sinceExportRelevantChanged={lastModifiedTimeStamp}&deliveryDateFrom={dateFrom}&deliveryDateTo={dateTo}")]
        Task<ExportResult<IEnumerable<ReceivedInvoice>>> GetReceivedInvoicesAsync(
            [Header("ApplicationType")] int applicationType,
            long companyId,
            DateTimeOffset? lastModifiedTimeStamp,
            DateTime? dateFrom,
            DateTime? dateTo);

        //INVOICE

        [Get(Constants.INVOICES + "/v2/Export?sinceExportRelevantChanged={lastModifiedTimeStamp}&deliveryDateFrom={dateFrom}&deliveryDateTo={dateTo}")]
        Task<ExportResult<IEnumerable<Invoice>>> GetInvoicesAsync(
            [Header("ApplicationType")] int applicationType,
            long companyId,
            DateTimeOffset? lastModifiedTimeStamp,
            DateTime? dateFrom,
            DateTime? dateTo);

        //LICENSES

        [Get(Constants.LICENSES)]
        Task<License> GetLicensesAsync([Header("ApplicationType")] int applicationType, long companyId);

        //CloudStorage
        [Post(Constants.CLOUDSTORAGE + "/copy")]
        Task CopyDocuments(
            [Header("ApplicationType")] int applicationType,
            long companyId,
            int entityType,
            Guid documentId,
            CopyCommand copyCommand);

        /// <summary>
        /// Not built on CLOUDSTORAGE, because there is no source document id; the source is given
        /// by URI in the command.
        /// </summary>
        [Post(Constants.COMPANIES + "/cloudStorage/{entityType}/copyFromUri")]
        Task CopyDocumentFromUri(
            [Header("ApplicationType")] int applicationType,
            long companyId,
            int entityType,
            CopyFromUriCommand copyCommand);

        //OpenBanking

        [Get(Constants.OPENBANKING + "/consentstatus")]
        Task<ConsentStatus> GetConsentStatusAsync([Header("ApplicationType")] int applicationType, long companyId);

        /// <summary>
        /// retrieveBalance has no placeholder, so Refit sends it as a query parameter.
        /// </summary>
        [Get(Constants.OPENBANKING + "/accounts")]
        Task<IEnumerable<BankAccount>> GetBankAccountsAsync([Header("ApplicationType")] int applicationType, long companyId, bool retrieveBalance);

        /// <summary>
        /// iban, the dates and idGreaterThan become query parameters; Refit leaves out null ones,
        /// and idGreaterThan can be used to fetch only later transactions.
        /// </summary>
        [Get(Constants.OPENBANKING + "/transactions")]
        Task<IEnumerable<Transaction>> GetTransactionsAsync([Header("ApplicationType")] int applicationType, long companyId, string iban, DateTime? dateFrom, DateTime? dateTo, long? idGreaterThan);
    }
}
