using Ralrevio.FileCloud.XchangeObjects;
using Ralrevio.FileCloud.XchangeObjects.Models;
using Ralrevio.FileCloud.XchangeObjects.Models.Item;
using Refit;
using Version = Ralrevio.FileCloud.XchangeObjects.Models.Version;

namespace Ralrevio.FileCloud.Client.Interfaces;

/// <summary>
/// API Interface of RALREVIO File Cloud application.
/// </summary>
[Headers("Content-Type: application/json")]
public interface IApiService
{
    #region Subscription

    /// <summary>
    /// Retrieves all user's subscriptions asynchronously.
    /// </summary>
    /// <returns>
    /// User's subscriptions.
    /// </returns>
    [Get("/subscriptions")]
    Task<IEnumerable<Subscription>> GetSubcriptionsAsync();

    /// <summary>
    /// Retrieves a subscription by ID asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <returns>
    /// Subscription.
    /// </returns>
    [Get("/subscriptions/{subscriptionId}")]
    Task<Subscription> GetSubcriptionAsync(Guid subscriptionId);

    /// <summary>
    /// Updates a subscription asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="subscription">Updated subscription.</param>
    [Put("/subscriptions/{subscriptionId}")]
    Task UpdateSubcriptionAsync(Guid subscriptionId, UpdateSubscription subscription);

    /// <summary>
    /// Deletes a subscription asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    [Delete("/subscriptions/{subscriptionId}")]
    Task DeleteSubcriptionAsync(Guid subscriptionId);

    /// <summary>
    /// Deletes a subscription with its data asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    [Delete("/subscriptions/{subscriptionId}/hard")]
    Task HardDeleteSubcriptionAsync(Guid subscriptionId);

    /// <summary>
    /// Sets user role in a subscription asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="userRole">Set user role.</param>
    [Post("/subscriptions/{subscriptionId}/role")]
    Task SetUserRoleInSubscription(Guid subscriptionId, SetUserRole userRole);

    /// <summary>
    /// Gets current user role in a subscription asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    [Get("/subscriptions/{subscriptionId}/role")]
    Task<GetRole> GetCurrentUserRole(Guid subscriptionId);

    /// <summary>
    /// Removes a user from subscription asynchronously. 
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="userId">User ID.</param>
    /// <param name="doNotSendInfoEmail">If set to <c>True</c>, info email to fileCloud is NOT send during removing user from subscription.</param>
    /// <param name="contactEmail">If is provided and <c>doNotSendInfoEmail</c> is set to <c>False</c>, info email to provided contact email is send during removing user from subscription.</param>
    /// <param name="contactPhone">This parameter is usefull if user does not want to send email to contactEmail, but contact him by phone.</param>
    [Delete("/subscriptions/{subscriptionId}/role/{userId}?contactEmail={contactEmail}&contactPhone={contactPhone}&doNotSendInfoEmail={doNotSendInfoEmail}")]
    Task RemoveUserFromSubscriptionById(Guid subscriptionId, long userId, string contactEmail, string contactPhone, bool doNotSendInfoEmail);
    
    /// <summary>
    /// Removes a user from subscription asynchronously by his email.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="email">Email user email.</param>
    /// <param name="contactEmail">If is provided and <c>doNotSendInfoEmail</c> is set to <c>False</c>, info email to provided contact email is send during removing user from subscription.</param>
    /// <param name="contactPhone">This parameter is usefull if user does not want to send email to contactEmail, but contact him by phone.</param>
    /// <param name="doNotSendInfoEmail">If set to <c>True</c>, info email to fileCloud is NOT send during removing user from subscription.</param>
    [Delete("/subscriptions/{subscriptionId}/role/byEmail?email={email}&contactEmail={contactEmail}&contactPhone={contactPhone}&doNotSendInfoEmail={doNotSendInfoEmail}")]
    Task RemoveUserFromSubscriptionByEmail(Guid subscriptionId, string email, string contactEmail, string contactPhone, bool doNotSendInfoEmail);

    /// <summary>
    /// Deletes subscription invitation asynchronously. 
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="email">User email.</param>
    /// <param name="contactEmail">If is provided and <c>doNotSendInfoEmail</c> is set to <c>False</c>, info email to provided contact email is send during removing subscription invitation.</param>
    /// <param name="contactPhone">This parameter is usefull if user does not want to send email to contactEmail, but contact him by phone.</param>
    /// <param name="doNotSendInfoEmail">If set to <c>True</c>, info email to fileCloud is NOT send during removing subscription invitation.</param>
    [Delete("/subscriptions/{subscriptionId}/role/invitation/{email}?contactEmail={contactEmail}&contactPhone={contactPhone}&doNotSendInfoEmail={doNotSendInfoEmail}")]
    Task DeleteSubscriptionInvitation(Guid subscriptionId, string email, string contactEmail, string contactPhone, bool doNotSendInfoEmail);
    
    /// <summary>
    /// Gets al users with role in subscription asynchronously. 
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    [Get("/subscriptions/{subscriptionId}/role/users")]
    Task<IEnumerable<GetSubscriptionRole>> GetAllSubscriptionUsers(Guid subscriptionId);
    
    /// <summary>
    /// Creates a subscription with a folder asynchronously.
    /// </summary>
    /// <param name="subscriptionName">Subscription name.</param>
    /// <param name="folderName">Folder name.</param>
    /// <returns>
    /// Created subscription with a folder.
    /// </returns>
    [Post("/subscriptions/create?subscriptionName={subscriptionName}&folderName={folderName}")]
    Task<SubscriptionWithFolder> CreateSubscriptionWithFolder(string subscriptionName, string folderName);

    #endregion

    #region Documents

    /// <summary>
    /// Creates a document asynchronously.
    /// If the parent is not set, the document is created in the root directory.
    /// If temporaryUpload is set to <c>true</c>, will NOT be uploaded.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="document">Creating document.</param>
    /// <returns>
    /// Document shared access signature.
    /// </returns>
    [Post("/subscriptions/{subscriptionId}/documents")]
    Task<DocumentSharedAccessSignature> CreateDocumentAsync(Guid subscriptionId, CreateDocument document);

    /// <summary>
    /// Creates multiple documents asynchronously.
    /// If the parent is not set, the documents are created in the root directory.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documents">Creating documents.</param>
    /// <returns>
    /// Documents shared access signatures.
    /// </returns>
    [Post("/subscriptions/{subscriptionId}/documents/multiple")]
    Task<IEnumerable<DocumentSharedAccessSignatureWithAttachmentId>> CreateDocumentsAsync(
        Guid subscriptionId,
        CreateMultipleDocumentsWithAttachmentId documents);

    /// <summary>
    /// Gets a document asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">ID of document.</param>
    /// <returns>
    /// Document.
    /// </returns>
    [Get("/subscriptions/{subscriptionId}/documents/{id}")]
    Task<Document> GetDocumentAsync(Guid subscriptionId, [AliasAs("id")] Guid documentId);

    /// <summary>
    /// Updates document status asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of document.</param>
    /// <param name="document">Updated document.</param>
    [Put("/subscriptions/{subscriptionId}/documents/{id}/update-status")]
    Task UpdateDocumentStatusAsync(Guid subscriptionId, Guid id, UpdateDocumentStatus document);

    /// <summary>
    /// Updates document meta-data asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of document.</param>
    /// <param name="document">Updated document.</param>
    [Put("/subscriptions/{subscriptionId}/documents/{id}/update-metadata")]
    Task UpdateDocumentMetaDataAsync(Guid subscriptionId, Guid id, UpdateDocumentMetaData document);

    /// <summary>
    /// Moves document to other folder asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of document.</param>
    /// <param name="moveDocument">Object contains destination folder to wchich we want to copy document.</param>
    [Put("/subscriptions/{subscriptionId}/documents/{id}/move")]
    Task MoveDocument(Guid subscriptionId, Guid id, MoveDocument moveDocument);

    /// <summary>
    /// Renames document asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of document.</param>
    /// <param name="renameDocument">Object contains new name of document.</param>
    [Put("/subscriptions/{subscriptionId}/documents/{id}/rename")]
    Task RenameDocument(Guid subscriptionId, Guid id, RenameDocument renameDocument);

    /// <summary>
    /// Deletes a document asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of document.</param>
    /// <param name="recursive">If document is folder, <c>recursive</c> parameter defines if subdocuments and subfolders should be deleted too.</param>
    [Delete("/subscriptions/{subscriptionId}/documents/{id}?recursive={recursive}")]
    Task DeleteDocumentAsync(Guid subscriptionId, Guid id, bool recursive);

    /// <summary>
    /// Deletes a document with its data asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of document.</param>
    /// <param name="recursive">If <c>recursive</c> is set to <c>True</c>, also all child Documents will be deleted. Otherwise exception will occur.</param>
    [Delete("/subscriptions/{subscriptionId}/documents/{id}/hard?recursive={recursive}")]
    Task HardDeleteDocumentAsync(Guid subscriptionId, Guid id, bool recursive);

    /// <summary>
    /// Gets document with its thumbnail asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of document.</param>
    /// <returns>
    /// Document.
    /// </returns>
    [Get("/subscriptions/{subscriptionId}/documents/{id}/thumbnail")]
    Task<FolderContentItemWithThumbnail<object>> GetDocumentWithThumbnailAsync(Guid subscriptionId, Guid id);

    /// <summary>
    /// Deletes all user's documents asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="userId">Id of user whose documents should be deleted.</param>
    [Delete("/subscriptions/{subscriptionId}/documents/{userId}/hard/all")]
    Task DeleteAllDocumentsForUserAsync(Guid subscriptionId, long userId);

    /// <summary>
    /// Copies a document to other folder asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of document.</param>
    /// <param name="payload">Contains <code>parentId</code> of target folder and document <code>name</code>/<code>fileName</code>.</param>
    /// <returns>
    /// Id of created document.
    /// </returns>
    [Post("/subscriptions/{subscriptionId}/documents/{id}/copy")]
    Task<CopiedDocument> CopyDocument(Guid subscriptionId, Guid id, CopyDocument payload);

    /// <summary>
    /// Copies an document from provided Uri to folder asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="payload">Contains <code>parentId</code> of target folder and document <code>name</code>/<code>fileName</code>.</param>
    /// <returns>
    /// Id of created document.
    /// </returns>
    [Post("/subscriptions/{subscriptionId}/documents/copyFromUri")]
    Task<CopiedDocument> CopyDocumentFromUri(Guid subscriptionId, CopyDocumentFromUri payload);

    /// <summary>
    /// Creates document expiration asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of document.</param>
    /// <param name="payload">Document TTL.</param>
    [Post("/subscriptions/{subscriptionId}/documents/{id}/expiration")]
    Task CreateDocumentExpiration(Guid subscriptionId, Guid id, DocumentTtl payload);

    /// <summary>
    /// Deletes document expiration asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of document.</param>
    [Delete("/subscriptions/{subscriptionId}/documents/{id}/expiration")]
    Task DeleteDocumentExpiration(Guid subscriptionId, Guid id);

    #endregion

    #region Documents/Folder

    /// <summary>
    /// Gets a folder content by path asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="path">Path to requested folder. The separator is '/'.</param>
    /// <param name="createIfNotExist">Create folder if not exist.</param>
    /// <returns>
    /// Folder content.
    /// </returns>
    [Get("/subscriptions/{subscriptionId}/documents/folder?path={path}&createIfNotExist={createIfNotExist}")]
    Task<FolderContent> GetFolderContentAsync(Guid subscriptionId, string path, bool createIfNotExist);

    /// <summary>
    /// Gets a folder ID by path asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="path">Path to requested folder. The separator is '/'.</param>
    /// <param name="createIfNotExist">Create folder if not exist.</param>
    /// <returns>
    /// Folder ID.
    /// </returns>
    [Get("/subscriptions/{subscriptionId}/documents/folder/id?path={path}&createIfNotExist={createIfNotExist}")]
    Task<Guid> GetFolderIdAsync(
        Guid subscriptionId,
        string path = null,
        bool createIfNotExist = false);
    
    /// <summary>
    /// Gets a folder ID by path and parentId asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="parentId">ParentId of requested folder.</param>
    /// <param name="path">Path to requested folder. The separator is '/'.</param>
    /// <param name="createIfNotExist">Create folder if not exist.</param>
    /// <returns>
    /// Folder ID.
    /// </returns>
    [Get("/subscriptions/{subscriptionId}/documents/folder/id?path={path}&parentId={parentId}&createIfNotExist={createIfNotExist}")]
    Task<Guid> GetFolderIdFromParentAsync(
        Guid subscriptionId,
        Guid parentId,
        string path = null,
        bool createIfNotExist = false);

    /// <summary>
    /// Gets folder content by folder ID asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of folder.</param>
    /// <returns>
    /// Folder content.
    /// </returns>
    [Get("/subscriptions/{subscriptionId}/documents/folder/{id}")]
    Task<FolderContent> GetFolderContentByIdAsync(Guid subscriptionId, Guid id);
    
    /// <summary>
    /// Returns true if folder contains any files asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of folder.</param>
    /// <param name="recursive">Recursive check.</param>
    /// <returns>
    /// True if folder contains any files.
    /// </returns>
    [Get("/subscriptions/{subscriptionId}/documents/folder/{id}/notEmpty?recursive={recursive}")]
    Task<bool> CheckIfFolderContainsAnyFilesAsync(Guid subscriptionId, Guid id, bool recursive);

    /// <summary>
    /// Bulk renames folders asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of folder.</param>
    /// <param name="payload">Object contains folder names and affected users.</param>
    [Put("/subscriptions/{subscriptionId}/documents/folder/{id}/bulk-rename")]
    [Obsolete("Method is deprecated, use BatchRenameFoldersAsync instead.")]
    Task BulkRenameFoldersAsync(Guid subscriptionId, Guid id, BulkRenameFolders payload);

    /// <summary>
    /// Pre-validates batch renaming of folders asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of folder.</param>
    /// <param name="payload">Payload contains folders informations.</param>
    /// <returns>
    /// Response with pre-validation result.
    /// </returns>
    [Post("/subscriptions/{subscriptionId}/documents/folder/{id}/batch-rename-prevalidate")]
    Task<BatchRenameFoldersPrevalidate.BatchRenameFoldersPrevalidateResponse> BatchRenameFoldersPrevalidateAsync(Guid subscriptionId, Guid id, BatchRenameFoldersPrevalidate payload);

    /// <summary>
    /// Renames folders in a root directory, sub-directories and other affected user's root directories asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of folder.</param>
    /// <param name="payload">Payload contains list of updates.</param>
    [Put("/subscriptions/{subscriptionId}/documents/folder/{id}/batch-rename")]
    Task BatchRenameFoldersAsync(Guid subscriptionId, Guid id, BatchRenameFolders payload);

    /// <summary>
    /// Moves/renames a folder in a root directory, sub-directories and other affected user's root directories asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of folder.</param>
    /// <param name="payload">Payload contains old and new name of folder.</param>
    [Put("/subscriptions/{subscriptionId}/documents/folder/{id}/move-rename")]
    Task MoveRenameFolderAsync(Guid subscriptionId, Guid id, MoveRenameFolder payload);

    /// <summary>
    /// Gets folder content by folder ID with thumbnails asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of folder.</param>
    /// <returns>
    /// Folder content.
    /// </returns>
    [Get("/subscriptions/{subscriptionId}/documents/folder/{id}/thumbnails")]
    Task<FolderContentWithThumbnails> GetFolderContentWithThumbnailsAsync(Guid subscriptionId, Guid id);

    /// <summary>
    /// Gets removed FileCloud document headers recycle bin asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <returns>
    /// Recycle bin items.
    /// </returns>
    [Get("/subscriptions/{subscriptionId}/documents/recycle-bin")]
    Task<IEnumerable<DeletedDocumentHeader>> GetRecycleBinAsync(Guid subscriptionId);
    
    /// <summary>
    /// Empties recycle bin asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    [Delete("/subscriptions/{subscriptionId}/documents/recycle-bin")]
    Task EmptyRecycleBinAsync(Guid subscriptionId);

    /// <summary>
    /// Enqueues request for ZIP folder compression operation asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of folder.</param>
    /// <param name="compressorData">Metadata for worker that will make ZIP archive.</param>
    [Post("/subscriptions/{subscriptionId}/documents/folder/{id}/enqueueZipCreationRequest")]
    Task EnqueueZipCreationRequest(Guid subscriptionId, Guid id, FolderCompressorData compressorData);
    
    /// <summary>
    /// Creates multiple folders in requested target folder/location asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="multipleFolders">Metadata for multiple folder creation.</param>
    /// <returns>The root folder of requested multiple folders.</returns>
    [Post("/subscriptions/{subscriptionId}/documents/folder/multiple")]
    Task<FolderContent> CreateMultipleFolders(Guid subscriptionId, MultipleFolders multipleFolders);
    #endregion

    #region DocumentRights
    
    /// <summary>
    /// Sets user rights for to file asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">Id of document.</param>
    /// <param name="userDocumentRights">User's rights.</param>
    [Post("/subscriptions/{subscriptionId}/documentrights/{documentId}")]
    Task SetDocumentRights(Guid subscriptionId, Guid documentId, UserRights userDocumentRights);

    /// <summary>
    /// Sets user rights by email to file asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">Id of document.</param>
    /// <param name="invitation">Email and document rights summary.</param>
    [Post("/subscriptions/{subscriptionId}/documentrights/{documentId}/invitation")]
    Task SetDocumentRights(Guid subscriptionId, Guid documentId, DocumentRightsInvitation invitation);


    /// <summary>
    /// Removes user's rights for document asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">Id of document.</param>
    /// <param name="userId">Id of user whose rights should be removed.</param>
    [Delete("/subscriptions/{subscriptionId}/documentrights/{documentId}/{userId}")]
    Task RemoveDocumentRights(Guid subscriptionId, Guid documentId, long userId);

    /// <summary>
    /// Removes user's rights for document asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">Id of document.</param>
    /// <param name="userEmail">Email of user whose rights should be removed.</param>
    [Delete("/subscriptions/{subscriptionId}/documentrights/{documentId}/invitation/{userEmail}")]
    Task RemoveDocumentRights(Guid subscriptionId, Guid documentId, string userEmail);

    /// <summary>
    /// Gets a user's rights for document in a subscription asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">Id of document.</param>
    /// <returns>
    /// User's rights for document.
    /// </returns>
    [Get("/subscriptions/{subscriptionId}/documentrights/{documentId}")]
    Task<DocumentRights> GetUserRightsForDocument(Guid subscriptionId, Guid documentId);
    
    /// <summary>
    /// Gets all users' rights in a subscription asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <returns>
    /// Users' rights.
    /// </returns>
    [Get("/subscriptions/{subscriptionId}/documentrights")]
    Task<IEnumerable<DocumentRights>> GetAllUsersDocumentRights(Guid subscriptionId);

    /// <summary>
    /// Gets all users with rights for document in a subscription asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">Id of document.</param>
    /// <returns>
    /// Users' rights.
    /// </returns>
    [Get("/subscriptions/{subscriptionId}/documentrights/{documentId}/all")]
    Task<IEnumerable<UserRights>> GetAllUsersWithRightsForDocument(Guid subscriptionId, Guid documentId);

    #endregion

    #region Users

    /// <summary>
    /// Gets information about the current user asynchronously.
    /// </summary>
    /// <returns>
    /// Current user.
    /// </returns>
    [Get("/users")]
    Task<User> GetCurrentUserInfo();

    /// <summary>
    /// Deletes the current user asynchronously.
    /// </summary>
    [Delete("/users")]
    Task DeleteCurrentUser();

    #endregion

    #region Version

    /// <summary>
    /// Creates a version asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription id</param>
    /// <param name="payload">Payload that contains list of id's documents and optional name</param>
    /// <returns>Id of version </returns>
    [Post("/subscriptions/{subscriptionId}/versions")]
    Task<Guid> CreateVersionAsync(Guid subscriptionId, CreateVersion payload);

    /// <summary>
    /// Creates a version asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription id</param>
    /// <param name="payload">Payload that contains list of id's documents and optional name</param>
    [Post("/subscriptions/{subscriptionId}/versions/v2")]
    Task<Stream> CreateVersionV2Async(Guid subscriptionId, CreateVersion payload);

    /// <summary>
    /// Gets the version asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription id</param>
    /// <param name="versionId">Id of version</param>
    /// <returns>Single version for requested id</returns>
    [Get("/subscriptions/{subscriptionId}/versions/{versionId}")]
    Task<Version> GetVersionAsync(Guid subscriptionId, Guid versionId);

    /// <summary>
    /// Gets all versions asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription id</param>
    /// <returns>Collection of all versions</returns>
    [Get("/subscriptions/{subscriptionId}/versions")]
    Task<IEnumerable<Version>> GetAllVersionsAsync(Guid subscriptionId);

    /// <summary>
    /// Restores the version asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription id</param>
    /// <param name="versionId">Id of version</param>
    [Post("/subscriptions/{subscriptionId}/versions/{versionId}/restore?isDesktop={isDesktop}&desktopFolderName={desktopFolderName}")]
    Task RestoreVersionAsync(Guid subscriptionId, Guid versionId, bool isDesktop = true, string? desktopFolderName = null);

    /// <summary>
    /// Restores the version asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription id</param>
    /// <param name="versionId">Id of version</param>
    [Post("/subscriptions/{subscriptionId}/versions/v2/{versionId}/restore")]
    Task RestoreVersionV2Async(Guid subscriptionId, Guid versionId, Stream versionDocuments);
    #endregion

    #region Administration

    /// <summary>
    /// Transfers a subscription to a new owner asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription id</param>
    /// <param name="inviterEmail">Email of user that invites new user</param>
    /// <param name="newUserEmail">Email of user that will recieve invitation</param>
    [Post("/api/administration/transferSubscription?inviterEmail={inviterEmail}&newUserEmail={newUserEmail}")]
    Task TransferSubscription([Header("Ralrevio-Subscription-Id")] Guid subscriptionId, string inviterEmail, string newUserEmail);

    #endregion
}
