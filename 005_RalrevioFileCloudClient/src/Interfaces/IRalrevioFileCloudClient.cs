using Ralrevio.FileCloud.XchangeObjects;
using Ralrevio.FileCloud.XchangeObjects.Models;
using Ralrevio.FileCloud.XchangeObjects.Models.Item;

namespace Ralrevio.FileCloud.Client.Interfaces;

/// <summary>
/// Provides functionality for accessing RALREVIO File Cloud application.
/// </summary>
public interface IRalrevioFileCloudClient
{
    #region Create

    /// <summary>
    /// Creates a document placeholder asynchronously. Does not upload document.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="document">Document with meta-data.</param>
    /// <returns>
    /// Document shared access signature.
    /// </returns>
    Task<DocumentSharedAccessSignature> CreateDocumentPlaceholderAsync(Guid subscriptionId, CreateDocument document);

    /// <summary>
    /// Creates documents placeholders asynchronously. Does not upload documents.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documents">List of documents with meta-data.</param>
    /// <returns>
    /// Documents shared access signatures.
    /// </returns>
    Task<IEnumerable<DocumentSharedAccessSignatureWithAttachmentId>> CreateDocumentsPlaceholdersAsync(
        Guid subscriptionId,
        CreateMultipleDocumentsWithAttachmentId documents);

    #endregion

    #region Update

    /// <summary>
    /// Updates document status asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of document.</param>
    /// <param name="document">Updated document.</param>
    Task UpdateDocumentStatusAsync(Guid subscriptionId, Guid id, UpdateDocumentStatus document);

    /// <summary>
    /// Sets document as uploaded after uploading document to Azure Storage asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">ID of document.</param>
    Task SetDocumentAsUploadedAsync(Guid subscriptionId, Guid documentId);

    /// <summary>
    /// Uploads a document asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="document">Document with meta-data.</param>
    /// <param name="documentStream">Document.</param>
    /// <returns>
    /// ID of created document.
    /// </returns>
    Task<Guid> UploadDocumentAsync(Guid subscriptionId, CreateDocument document, Stream documentStream);
    #endregion

    #region Delete

    /// <summary>
    /// Deletes a document asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of document.</param>
    /// <param name="recursive">If document is folder, <c>recursive</c> parameter defines if subdocuments and subfolders should be deleted too. Default is <c>False</c>.</param>
    Task DeleteDocumentAsync(Guid subscriptionId, Guid id, bool recursive = false);
    
    /// <summary>
    /// Deletes a document with its data asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of document.</param>
    /// <param name="recursive">If <c>recursive</c> is set to <c>True</c>, also all child Documents will be deleted. Otherwise exception will occur. By default is <c>false</c>.</param>
    Task HardDeleteDocumentAsync(Guid subscriptionId, Guid id, bool recursive = false);

    #endregion

    #region Get

    /// <summary>
    /// Gets a folder content by path asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="path">Path to requested folder. The separator is '/'.</param>
    /// <param name="createIfNotExist">Create folder if not exists. Default is <c>False</c>.</param>
    /// <returns>
    /// Folder content.
    /// </returns>
    Task<FolderContent> GetFolderContentAsync(Guid subscriptionId, string path = null, bool createIfNotExist = false);

    /// <summary>
    /// Gets a folder content by path asynchronously.
    /// </summary>
    /// <typeparam name="TMetaData">Type of meta-data.</typeparam>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="path">Path to requested folder. The separator is '/'.</param>
    /// <param name="createIfNotExist">Create folder if not exists. Default is <c>False</c>.</param>
    /// <returns>
    /// Folder content.
    /// </returns>
    Task<FolderContent<TMetaData>> GetFolderContentAsync<TMetaData>(
        Guid subscriptionId,
        string path = null,
        bool createIfNotExist = false);

    /// <summary>
    /// Returns an document metadata.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">ID of document.</param>
    /// <returns>Document metadata.</returns>
    Task<Document> GetDocumentAsync(Guid subscriptionId, Guid documentId);

    /// <summary>
    /// Returns an document metadata.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">ID of document.</param>
    /// <returns>Document metadata.</returns>
    Task<Document> GetDocumentAsync<TMetaData>(Guid subscriptionId, Guid documentId)
        where TMetaData : class, new();

    /// <summary>
    /// Downloads a document asynchronously.
    /// Document is identified via an ID stored in a metadata.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">ID of document.</param>
    /// <returns>
    /// A tuple with two items: String with file name and downloading document stream.
    /// </returns>
    Task<(string fileName, Stream fileContent)> DownloadDocumentAsync(Guid subscriptionId, Guid documentId);

    /// <summary>
    /// Gets a folder ID by path asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="path">Path to requested folder. The separator is '/'.</param>
    /// <param name="createIfNotExist">Create folder if not exist. Default is <c>False</c>.</param>
    /// <returns>
    /// Folder ID.
    /// </returns>
    Task<Guid> GetFolderIdAsync(Guid subscriptionId, string path = null, bool createIfNotExist = false);
    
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
    Task<Guid> GetFolderIdAsync(Guid subscriptionId, Guid parentId, string path = null, bool createIfNotExist = false);
    
    /// <summary>
    /// Gets a folder content by folder ID asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="folderId">ID of folder.</param>
    /// <returns>
    /// Folder content.
    /// </returns>
    Task<FolderContent> GetFolderContentByIdAsync(Guid subscriptionId, Guid folderId);

    /// <summary>
    /// Gets a folder content by folder ID asynchronously.
    /// </summary>
    /// <typeparam name="TMetaData">Type of meta-data.</typeparam>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="folderId">ID of folder.</param>
    /// <returns>
    /// Folder content.
    /// </returns>
    Task<FolderContent<TMetaData>> GetFolderContentByIdAsync<TMetaData>(Guid subscriptionId, Guid folderId);

    #endregion

    #region Move/Rename

    /// <summary>
    /// Moves a document to other folder asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of document.</param>
    /// <param name="moveDocument">Payload with <code>ParentId</code> where we want to move Document to.</param>
    Task MoveDocument(Guid subscriptionId, Guid id, MoveDocument moveDocument);

    /// <summary>
    /// Renames a document asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of document.</param>
    /// <param name="renameDocument">Payload with a new name of document.</param>
    Task RenameDocument(Guid subscriptionId, Guid id, RenameDocument renameDocument);
    #endregion

    #region RecycleBin

    /// <summary>
    /// Returns list of removed FileCloud documents headers asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <returns>
    /// List of removed FileCloud documents headers.
    /// </returns>
    Task<IEnumerable<DeletedDocumentHeader>> GetRecycleBin(Guid subscriptionId);
    
    /// <summary>
    /// Empties recycle bin asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    Task EmptyRecycleBin(Guid subscriptionId);
    

    /// <summary>
    /// Deletes all documents of target user asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="userId">Id of user whose documents should be deleted.</param>
    Task DeleteAllDocumentsForUserAsync(Guid subscriptionId, long userId);
    #endregion

    #region FolderOperations

    /// <summary>
    /// Updates document metadata asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of document.</param>
    /// <param name="document">Updated document.</param>
    Task UpdateDocumentMetaDataAsync(Guid subscriptionId, Guid id, UpdateDocumentMetaData document);

    /// <summary>
    /// Bulk renames folders asynchronously. Command is deprecated, please use <code>BatchRenameFoldersAsync</code> instead.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of folder.</param>
    /// <param name="payload">Object contains folder names and affected users.</param>
    [Obsolete("Command is deprecated, please use BatchRenameFoldersAsync instead.")]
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
    Task<BatchRenameFoldersPrevalidate.BatchRenameFoldersPrevalidateResponse> BatchRenameFoldersPrevalidateAsync(Guid subscriptionId, Guid id, BatchRenameFoldersPrevalidate payload);

    /// <summary>
    /// Renames folders in a root directory, sub-directories and other affected user's root directories asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of folder.</param>
    /// <param name="payload">Payload contains list of updates.</param>
    Task BatchRenameFoldersAsync(Guid subscriptionId, Guid id, BatchRenameFolders payload);
    
    /// <summary>
    /// Moves/renames a folder in a root directory, sub-directories and other affected user's root directories asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of folder.</param>
    /// <param name="payload">Payload contains old and new name of folder.</param>
    Task MoveRenameFolderAsync(Guid subscriptionId, Guid id, MoveRenameFolder payload);

    /// <summary>
    /// Gets a folder content by folder ID with document thumbnails asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="folderId">ID of folder.</param>
    /// <returns>
    /// Folder content.
    /// </returns>
    Task<FolderContentWithThumbnails> GetFolderContentWithThumbnailsAsync(Guid subscriptionId, Guid folderId);

    /// <summary>
    /// Gets a folder content by folder ID with document thumbnails asynchronously.
    /// </summary>
    /// <typeparam name="TMetaData">Type of meta-data.</typeparam>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="folderId">ID of folder.</param>
    /// <returns>
    /// Folder content.
    /// </returns>
    Task<FolderContentWithThumbnails<TMetaData>> GetFolderContentWithThumbnailsAsync<TMetaData>(Guid subscriptionId, Guid folderId);


    /// <summary>
    /// Returns true if folder contains any files asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of folder.</param>
    /// <param name="recursive">Recursive check.</param>
    /// <returns>
    /// True if folder contains any files. 
    /// </returns>
    Task<bool> CheckIfFolderContainsAnyFilesAsync(Guid subscriptionId, Guid id, bool recursive);
    #endregion
    #region DocumentWithThumbnail 

    /// <summary>
    /// Gets document with its thumbnail asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">ID of document.</param>
    /// <returns>
    /// Document.
    /// </returns>
    Task<FolderContentItemWithThumbnail<object>> GetDocumentWithThumbnailUrlAsync(Guid subscriptionId, Guid documentId);
    #endregion
    #region Copy

    /// <summary>
    /// Copies a document to other folder asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of document.</param>
    /// <param name="payload">Contains <code>parentId</code> of target folder and document <code>name</code>/<code>fileName</code>.</param>
    /// <returns>
    /// Id of created document.
    /// </returns>
    Task<CopiedDocument> CopyDocument(Guid subscriptionId, Guid id, CopyDocument payload);

    /// <summary>
    /// Copies an document from provided Uri to folder asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="payload">Contains <code>parentId</code> of target folder and document <code>name</code>/<code>fileName</code>.</param>
    /// <returns>
    /// Id of created document.
    /// </returns>
    Task<CopiedDocument> CopyDocumentFromUri(Guid subscriptionId, CopyDocumentFromUri payload);
    #endregion
    #region Zip
    /// <summary>
    /// Enqueues request for ZIP folder compression operation asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="id">ID of folder.</param>
    /// <param name="compressorData">Metadata for worker that will make ZIP archive.</param>
    Task EnqueueZipCreationRequest(Guid subscriptionId, Guid id, FolderCompressorData compressorData);
    #endregion
    /// <summary>
    /// Creates multiple folders in target folder/location asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="multipleFolders">Payload required to create multiple folders.</param>
    /// <returns>The root folder of multiple folders.</returns>
    Task<FolderContent> CreateMultipleFoldersAsync(Guid subscriptionId, MultipleFolders multipleFolders);

    /// <summary>
    /// Creates multiple folders in target folder/location asynchronously.
    /// </summary>
    /// <typeparam name="TMetaData">Type of meta-data.</typeparam>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="multipleFolders">Payload required to create multiple folders.</param>
    /// <returns>The root folder of multiple folders.</returns>
    Task<FolderContent<TMetaData>> CreateMultipleFoldersAsync<TMetaData>(Guid subscriptionId, MultipleFolders multipleFolders);

    #region Expiration
    /// <summary>
    ///  Creates document expiration asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">Id of Document.</param>
    /// <param name="payload">Payload with document ttl.</param>
    Task CreateDocumentExpiration(Guid subscriptionId, Guid documentId, DocumentTtl payload);
    /// <summary>
    ///  Deletes document expiration asynchronously..
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">Id of document.</param>
    Task DeleteDocumentExpiration(Guid subscriptionId, Guid documentId);
    #endregion
}
