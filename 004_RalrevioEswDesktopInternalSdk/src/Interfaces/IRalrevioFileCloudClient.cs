using Ralrevio.Esw.DesktopInternal.Sdk.Models;
using System;
using System.IO;
using System.Net.Http;
using System.Threading.Tasks;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;

/// <summary>
/// Service definition for communication with RalrevioFile document cloud to ensure management of <see cref="Document"/>.
/// </summary>
public interface IRalrevioFileCloudClient
{
    /// <summary>
    /// Client will send <see cref="CreateDocument"/> document data as body and attached to request relative path
    /// of document. Result will contains URI with SAS annotation to allow upload of document content into cloud
    /// blob. On same URI will be added default metadata with filename and document size in bytes.
    /// </summary>
    /// <param name="companyId"> Id of company to create document in.</param>
    /// <param name="document">Document data.</param>
    /// <returns></returns>
    Task<DocumentSharedAccessSignature> CreateDocumentPlaceholderAsync(long companyId, CreateDocument document);

    /// <summary>
    /// Client will send data with modified <see cref="Document"/> document saved on <paramref name="id"/> identifier.
    /// Required values for insert into document are: Name, ChangeUser, ChangeOperation.
    /// </summary>
    /// <param name="companyId"> Id of company to create document in.</param>
    /// <param name="id">Id of document.</param>
    /// <param name="document">Document data.</param>
    /// <returns></returns>
    Task UpdateDocumentStatusAsync(long companyId, Guid id, UpdateDocumentStatus document);

    /// <summary>
    /// Client will set document with document id as uploaded. Uploaded document is ready to download and can be
    /// downloaded from any application.
    /// </summary>
    /// <param name="companyId"> Id of company to create document in.</param>
    /// <param name="documentId">Id of document.</param>
    /// <returns></returns>
    Task SetDocumentAsUploadedAsync(long companyId, Guid documentId);

    /// <summary>
    /// This client method performs complete flow to successfully insert document into cloud.
    ///
    /// This will create document placeholder and send result document status as uploading,
    /// update metadata with new <paramref name="document"/>, and set document result status as uploaded.
    /// Finaly document is ready to query and download.
    ///
    /// This should be main method to use when you want to upload something.
    ///
    /// Note: document is created automatically in path responsible for document type.
    /// </summary>
    /// <param name="companyId">Id of company to create document in.</param>
    /// <param name="document">Document which should be uploaded.</param>
    /// <param name="documentStream">Data stream.</param>
    /// <returns></returns>
    Task<Guid> UploadDocumentAsync(long companyId, CreateDocument document, Stream documentStream);

    /// <summary>
    /// Client will sent soft delete request for document with id.
    /// </summary>
    /// <param name="companyId">Company identifier of document.</param>
    /// <param name="id">The document identifier.</param>
    /// <param name="recursive">
    /// True - Should be included child documents?
    /// False - Should be deleted only this one document.
    /// </param>
    /// <returns></returns>
    Task DeleteDocumentAsync(long companyId, Guid id, bool recursive = false);

    /// <summary>
    /// Client will sent hard delete request for document with id.
    /// </summary>
    /// <param name="companyId">Company identifier of document.</param>
    /// <param name="id">The document identifier.</param>
    /// <param name="recursive">
    /// True - Should be included child documents?
    /// False - Should be deleted only this one document.
    /// </param>
    /// <returns></returns>
    Task HardDeleteDocumentAsync(long companyId, Guid id, bool recursive = false);

    /// <summary>
    /// Client will query path for folder with name. Returned folder will contains list of children, path and
    /// identifier.
    ///
    /// Note: It's better to create only paths without file extension.
    /// </summary>
    /// <param name="companyId">Company identifier.</param>
    /// <param name="path">Path should be combain from folders and document delimited by '/' character.</param>
    /// <param name="createIfNotExist">False as default value - if true and path not exist it will be created.</param>
    /// <returns>This will return <see cref="FolderContent"/> at <paramref name="path"/> with children.</returns>
    Task<FolderContent> GetFolderContentAsync(long companyId, string path = default!, bool createIfNotExist = false);

    /// <summary>
    /// Client will query path for folder with name. Returned folder will contains list of children, path and
    /// identifier.
    ///
    /// Note: It's better to create only paths without file extension.
    /// </summary>
    /// <param name="companyId">Company identifier.</param>
    /// <param name="path">Path should be combain from folders and document delimited by '/' character.</param>
    /// <param name="createIfNotExist">False as default value - if true and path not exist it will be created.</param>
    /// <returns>This will return <see cref="FolderContent"/> at <paramref name="path"/> with children.</returns>
    Task<FolderContent<TMetaData>> GetFolderContentAsync<TMetaData>(long companyId, string path = default!, bool createIfNotExist = false);

    /// <summary>
    /// Query document at path for specific <paramref name="documentId"/>.
    /// </summary>
    /// <param name="companyId">Company identifier.</param>
    /// <param name="documentId">Document identifier.</param>
    /// <returns></returns>
    Task<Document> GetDocumentAsync(long companyId, Guid documentId);

    /// <summary>
    /// Query document at path for specific <paramref name="documentId"/> with metadata of type <typeparamref name="TMetaData"/>.
    /// </summary>
    /// <param name="companyId">Company identifier.</param>
    /// <param name="documentId">Document identifier.</param>
    /// <returns></returns>
    Task<Document> GetDocumentAsync<TMetaData>(long companyId, Guid documentId) where TMetaData : class, new();

    /// <summary>
    /// Returns downloaded content of document as stream for provided document identifier.
    /// </summary>
    /// <param name="companyId">Company identifier.</param>
    /// <param name="documentId">Document identifier.</param>
    /// <returns>document filename and stream to document data</returns>
    Task<(string Filename, Stream DocumentStream)> DownloadDocumentAsync(long companyId, Guid documentId);

    /// <summary>
    /// Resolves a '/'-delimited path to the folder identifier only, with the same create-on-demand
    /// rule as GetFolderContentAsync; createIfNotExist defaults to false.
    /// </summary>
    Task<Guid> GetFolderIdAsync(long companyId, string path = default!, bool createIfNotExist = false);

    /// <summary>
    /// Resolves a path relative to the folder parentId rather than from the company root.
    /// </summary>
    Task<Guid> GetFolderIdAsync(long companyId, Guid parentId, string path = default!, bool createIfNotExist = false);

    /// <summary>
    /// Reads a folder by identifier, so no path is resolved and nothing is created.
    /// </summary>
    Task<FolderContent> GetFolderContentByIdAsync(long companyId, Guid folderId);

    /// <summary>
    /// Same as the non-generic overload, with the metadata of each child typed as TMetaData.
    /// </summary>
    Task<FolderContent<TMetaData>> GetFolderContentByIdAsync<TMetaData>(long companyId, Guid folderId);

    /// <summary>
    /// Moves the document given by id; the target comes from the MoveDocument payload.
    /// </summary>
    Task MoveDocument(long companyId, Guid id, MoveDocument moveDocument);

    /// <summary>
    /// Renames the document given by id; the new name comes from the RenameDocument payload.
    /// </summary>
    Task RenameDocument(long companyId, Guid id, RenameDocument renameDocument);

    /// <summary>
    /// Lists deleted document headers for the company; DeleteDocumentAsync is the soft delete that
    /// puts documents here.
    /// </summary>
    Task<System.Collections.Generic.IEnumerable<DeletedDocumentHeader>> GetRecycleBin(long companyId);

    /// <summary>
    /// Empties the company recycle bin as a whole; no single item can be chosen here.
    /// </summary>
    Task EmptyRecycleBin(long companyId);

    /// <summary>
    /// Deletes every document of userId within companyId, so other users' documents in the same
    /// company are outside its scope.
    /// </summary>
    Task DeleteAllDocumentsForUserAsync(long companyId, long userId);

    /// <summary>
    /// Changes the metadata of an existing document through the UpdateDocumentMetaData payload.
    /// </summary>
    Task UpdateDocumentMetaDataAsync(long companyId, Guid id, UpdateDocumentMetaData document);

    /// <summary>
    /// Checks a batch folder rename before it runs; call it ahead of BatchRenameFoldersAsync with
    /// matching arguments and read its response first.
    /// </summary>
    Task<BatchRenameFoldersPrevalidate.BatchRenameFoldersPrevalidateResponse> BatchRenameFoldersPrevalidateAsync(long companyId, Guid id, BatchRenameFoldersPrevalidate payload);

    Task BatchRenameFoldersAsync(long companyId, Guid id, BatchRenameFolders payload);

    /// <summary>
    /// Moves and renames the folder given by id in one call.
    /// </summary>
    Task MoveRenameFolderAsync(long companyId, Guid id, MoveRenameFolder payload);

    /// <summary>
    /// Folder content by identifier, with thumbnail data for the children.
    /// </summary>
    Task<FolderContentWithThumbnails> GetFolderContentWithThumbnailsAsync(long companyId, Guid folderId);

    Task<FolderContentWithThumbnails<TMetaData>> GetFolderContentWithThumbnailsAsync<TMetaData>(long companyId, Guid folderId);

    /// <summary>
    /// The recursive flag decides whether files in subfolders count as well.
    /// </summary>
    Task<bool> CheckIfFolderContainsAnyFilesAsync(long companyId, Guid id, bool recursive);

    /// <summary>
    /// Returns one document as a folder item with its thumbnail; metadata stays untyped as object.
    /// </summary>
    Task<Models.Item.FolderContentItemWithThumbnail<object>> GetDocumentWithThumbnailUrlAsync(long companyId, Guid documentId);
}
