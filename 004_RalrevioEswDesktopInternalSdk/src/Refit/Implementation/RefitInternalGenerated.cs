/*
 * Implements the SDK's IApiService interface on top of the Refit library. Every member packs its
 * parameters into an object array in declaration order. It then asks the shared IRequestBuilder
 * for a request function, looked up by the method's name and its exact list of parameter types,
 * and invokes that function at once with the instance's single HttpClient. The object the function
 * returns is cast back to the member's declared task type and handed to the caller unawaited, so
 * HTTP verbs, routes, serialization and error handling all come from the interface's Refit
 * attributes and the builder. Each interface member is written twice, once as a public method and
 * once as an explicit interface implementation, and C# sends calls made through IApiService to the
 * explicit one. Apart from the builder and client set in the constructor there is no shared state,
 * so calls need no particular order.
 */
#pragma warning disable

namespace Refit.Implementation
{
    using System;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Diagnostics.CodeAnalysis;
    using System.Net.Http;
    using System.Reflection;
    using System.Threading.Tasks;
    using global::Ralrevio.Esw.DesktopInternal.SdkRefitInternalGenerated;

    /// <summary>
    /// Static container for the client class. ExcludeFromCodeCoverage keeps it out of coverage
    /// reports, DebuggerNonUserCode lets the debugger step over it, and EditorBrowsable(Never)
    /// hides it from IntelliSense. Preserve refers to the marker attribute declared at the end,
    /// which linkers that recognise that attribute name use to keep the type from being trimmed.
    /// </summary>
    [ExcludeFromCodeCoverage]
    [DebuggerNonUserCode]
    [Preserve]
    [Obfuscation(Exclude=true)]
    [EditorBrowsable(EditorBrowsableState.Never)]
    static class GeneratedRalrevio_Esw_DesktopInternal_Sdk
    {
        /// <summary>
        /// The concrete IApiService client. Because it is a nested class with no access modifier,
        /// it is private to the static container, so outside code can only create it by reflection
        /// and can only use it through the interface. Its constructor takes an HttpClient and an
        /// IRequestBuilder, which is the shape Refit's RestService looks for when it creates a
        /// client by reflection.
        /// </summary>
        [ExcludeFromCodeCoverage]
        [DebuggerNonUserCode]
        [Preserve]
        [Obfuscation(Exclude=true)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        class RalrevioEswDesktopInternalSdkInterfacesIApiService : global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService
        {
            /// <summary>
            /// Maps an interface method name plus its parameter-type list to a function that builds
            /// and sends the request. Every member below asks it for that function on every call,
            /// so none of the routing or serialization rules live in this class.
            /// </summary>
            readonly IRequestBuilder requestBuilder;
            /// <summary>
            /// The one HttpClient passed to every request function. Its BaseAddress, default
            /// headers and handler chain therefore apply to every call made through this instance.
            /// </summary>
            public HttpClient Client { get; }

            /// <summary>
            /// Stores both collaborators exactly as given, with no null checks and no other setup,
            /// so the instance can serve calls as soon as construction returns.
            /// </summary>
            public RalrevioEswDesktopInternalSdkInterfacesIApiService(HttpClient client, IRequestBuilder requestBuilder) {
                Client = client;
                this.requestBuilder = requestBuilder;
            }

                        /// <inheritdoc />
            public Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Companies.Company>> GetCompaniesAsync(int applicationType, string registrationId)
            {
                // The array order must match the interface's parameter order, because Refit binds
                // array elements to parameters by position. For example, applicationType 3 and
                // registrationId "X" give {3, "X"}, with the int boxed; a null registrationId
                // stays a null element.
                var arguments = new object[] { applicationType, registrationId };
                // The lookup key is the name plus {int, string}. The null third argument means the
                // interface method has no generic type parameters to close. The returned delegate
                // is invoked at once with Client, and its object result is cast to the declared
                // task type. This method is not async, so an exception from the lookup or from the
                // cast reaches the caller directly rather than through the task.
                return ((Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Companies.Company>>)requestBuilder.BuildRestResultFuncForMethod("GetCompaniesAsync", new Type[] { typeof(int), typeof(string) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Subscription> GetSubcriptionAsync(int applicationType, long companyId)
            {
                // companyId is boxed as a long. The type array must list typeof(long) exactly as
                // the interface declares it, because the lookup compares declared types, not the
                // runtime types of the boxed values.
                var arguments = new object[] { applicationType, companyId };
                // The call returns before the HTTP exchange completes. Awaiting the
                // Task<Subscription> yields the deserialized body or surfaces any failure from
                // sending or deserializing.
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Subscription>)requestBuilder.BuildRestResultFuncForMethod("GetSubcriptionAsync", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task UpdateSubcriptionAsync(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UpdateSubscription subscription)
            {
                // The UpdateSubscription model is the third element. Whether it travels as the
                // body, as query values or otherwise is decided by the interface's attributes,
                // which the builder reads, not by this method.
                var arguments = new object[] { applicationType, companyId, subscription };
                // A non-generic Task returns no response value to the caller; it only signals that
                // the exchange completed or failed.
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("UpdateSubcriptionAsync", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UpdateSubscription) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task SetUserRoleInSubscription(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.SetUserRole userRole)
            {
                // Same {int, long, model} shape as UpdateSubcriptionAsync, but the name key and
                // the model type both differ, so each resolves to its own interface method and
                // route.
                var arguments = new object[] { applicationType, companyId, userRole };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("SetUserRoleInSubscription", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.SetUserRole) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.GetRole> GetCurrentUserRole(int applicationType, long companyId)
            {
                // Two elements, for example applicationType 1 and companyId 500 give {1, 500L},
                // matched against the {int, long} list below.
                var arguments = new object[] { applicationType, companyId };
                // The delegate is typed as returning object, so this cast is what restores the
                // Task<GetRole> the interface declares.
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.GetRole>)requestBuilder.BuildRestResultFuncForMethod("GetCurrentUserRole", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task RemoveUserFromSubscription(int applicationType, long companyId, long userId, string contactEmail, string contactPhone)
            {
                // Five values bound by position. contactEmail and contactPhone are both strings,
                // so their order in this array is the only thing that tells them apart: swapping
                // them here would swap them in the request, and the type lookup would still
                // succeed.
                var arguments = new object[] { applicationType, companyId, userId, contactEmail, contactPhone };
                // The type list {int, long, long, string, string} differs from
                // DeleteSubscriptionInvitation's {int, long, string, string, string}, so it
                // identifies this method even apart from the name key.
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("RemoveUserFromSubscription", new Type[] { typeof(int), typeof(long), typeof(long), typeof(string), typeof(string) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task DeleteSubscriptionInvitation(int applicationType, long companyId, string email, string contactEmail, string contactPhone)
            {
                // email, contactEmail and contactPhone are three strings in a row, bound by
                // position. A null in any of them becomes a null element, and because the type
                // list still names string, the lookup is unaffected.
                var arguments = new object[] { applicationType, companyId, email, contactEmail, contactPhone };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("DeleteSubscriptionInvitation", new Type[] { typeof(int), typeof(long), typeof(string), typeof(string), typeof(string) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.GetSubscriptionRole>> GetAllSubscriptionUsers(int applicationType, long companyId)
            {
                // Only the two scoping values are sent. The result is typed as
                // IEnumerable<GetSubscriptionRole>, so the concrete collection behind it is
                // whatever the deserializer produces.
                var arguments = new object[] { applicationType, companyId };
                return ((Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.GetSubscriptionRole>>)requestBuilder.BuildRestResultFuncForMethod("GetAllSubscriptionUsers", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::Ralrevio.Esw.DesktopInternal.Sdk.DocumentSharedAccessSignature> CreateDocumentAsync(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CreateDocument document)
            {
                // Takes a CreateDocument model and resolves to DocumentSharedAccessSignature. As
                // the fully qualified name shows, that type lives in the Sdk namespace itself
                // rather than in Sdk.Models.
                var arguments = new object[] { applicationType, companyId, document };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.DocumentSharedAccessSignature>)requestBuilder.BuildRestResultFuncForMethod("CreateDocumentAsync", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CreateDocument) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Document> GetDocumentAsync(int applicationType, long companyId, global::System.Guid documentId)
            {
                // documentId is a Guid, a struct, so the boxed element is never null, unlike the
                // string and model arguments elsewhere in this class.
                var arguments = new object[] { applicationType, companyId, documentId };
                // The key {int, long, Guid} is shared with GetFolderContentByIdAsync,
                // GetVersionAsync and others, so the name string alone decides which interface
                // method this request is built from.
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Document>)requestBuilder.BuildRestResultFuncForMethod("GetDocumentAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task UpdateDocumentStatusAsync(int applicationType, long companyId, global::System.Guid id, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UpdateDocumentStatus document)
            {
                // The fourth parameter, named document, is an UpdateDocumentStatus model; the
                // document's identity is the Guid id before it.
                var arguments = new object[] { applicationType, companyId, id, document };
                // The fourth entry, typeof(UpdateDocumentStatus), must stay in step with the
                // interface signature, or the lookup no longer finds this method.
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("UpdateDocumentStatusAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UpdateDocumentStatus) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task UpdateDocumentMetaDataAsync(int applicationType, long companyId, global::System.Guid id, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UpdateDocumentMetaData document)
            {
                // Same shape as UpdateDocumentStatusAsync except for the model type. Both the name
                // and the fourth type differ, so the two never resolve to the same interface
                // method.
                var arguments = new object[] { applicationType, companyId, id, document };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("UpdateDocumentMetaDataAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UpdateDocumentMetaData) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task MoveDocument(int applicationType, long companyId, global::System.Guid id, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.MoveDocument moveDocument)
            {
                // The MoveDocument model shares its simple name with this method. The fully
                // qualified name in the type list refers to the model type.
                var arguments = new object[] { applicationType, companyId, id, moveDocument };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("MoveDocument", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.MoveDocument) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task RenameDocument(int applicationType, long companyId, global::System.Guid id, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.RenameDocument renameDocument)
            {
                // The RenameDocument model likewise shares the method's name, and the typeof in
                // the list refers to the model class under Sdk.Models.
                var arguments = new object[] { applicationType, companyId, id, renameDocument };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("RenameDocument", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.RenameDocument) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task DeleteDocumentAsync(int applicationType, long companyId, global::System.Guid id, bool recursive)
            {
                // recursive is boxed as a bool. How true or false changes the request is set by
                // the interface's binding for that parameter, not here.
                var arguments = new object[] { applicationType, companyId, id, recursive };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("DeleteDocumentAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(bool) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task HardDeleteDocumentAsync(int applicationType, long companyId, global::System.Guid id, bool recursive)
            {
                // Same {int, long, Guid, bool} list as DeleteDocumentAsync; only the name key
                // separates the two, so renaming either interface method means changing its string
                // here.
                var arguments = new object[] { applicationType, companyId, id, recursive };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("HardDeleteDocumentAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(bool) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Item.FolderContentItemWithThumbnail<object>> GetDocumentWithThumbnailAsync(int applicationType, long companyId, global::System.Guid id)
            {
                // The return type FolderContentItemWithThumbnail<object> is a generic type already
                // closed by the interface. The builder's null third argument concerns the method's
                // own generic parameters, of which there are none, not this return type.
                var arguments = new object[] { applicationType, companyId, id };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Item.FolderContentItemWithThumbnail<object>>)requestBuilder.BuildRestResultFuncForMethod("GetDocumentWithThumbnailAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task DeleteAllDocumentsForUserAsync(int applicationType, long companyId, long userId)
            {
                // companyId and userId are both long and sit next to each other. {applicationType,
                // 5, 9} means company 5 and user 9; swapping them would still pass the type
                // lookup, so the order here is the only guard.
                var arguments = new object[] { applicationType, companyId, userId };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("DeleteAllDocumentsForUserAsync", new Type[] { typeof(int), typeof(long), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.FolderContent> GetFolderContentAsync(int applicationType, long companyId, string path, bool createIfNotExist)
            {
                // path is a string and createIfNotExist a bool. A null path becomes a null
                // element, while the bool is always present as a boxed true or false.
                var arguments = new object[] { applicationType, companyId, path, createIfNotExist };
                // Resolves to a FolderContent built from the response body.
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.FolderContent>)requestBuilder.BuildRestResultFuncForMethod("GetFolderContentAsync", new Type[] { typeof(int), typeof(long), typeof(string), typeof(bool) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::System.Guid> GetFolderIdAsync(int applicationType, long companyId, string path, bool createIfNotExist)
            {
                // Same argument list as GetFolderContentAsync, but resolves to Task<Guid>. Since
                // Guid is a value type, the awaited result is never null.
                var arguments = new object[] { applicationType, companyId, path, createIfNotExist };
                return ((Task<global::System.Guid>)requestBuilder.BuildRestResultFuncForMethod("GetFolderIdAsync", new Type[] { typeof(int), typeof(long), typeof(string), typeof(bool) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::System.Guid> GetFolderIdFromParentAsync(int applicationType, long companyId, global::System.Guid parentId, string path, bool createIfNotExist)
            {
                // Five elements with the parentId Guid placed before path. The list {int, long,
                // Guid, string, bool} must keep that order to match the interface.
                var arguments = new object[] { applicationType, companyId, parentId, path, createIfNotExist };
                return ((Task<global::System.Guid>)requestBuilder.BuildRestResultFuncForMethod("GetFolderIdFromParentAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(string), typeof(bool) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.FolderContent> GetFolderContentByIdAsync(int applicationType, long companyId, global::System.Guid id)
            {
                // Addresses the folder by Guid instead of by path. The argument array has the same
                // three-element shape as GetDocumentAsync.
                var arguments = new object[] { applicationType, companyId, id };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.FolderContent>)requestBuilder.BuildRestResultFuncForMethod("GetFolderContentByIdAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<bool> CheckIfFolderContainsAnyFilesAsync(int applicationType, long companyId, global::System.Guid id, bool recursive)
            {
                // recursive is passed as in the delete methods. The awaited Task<bool> yields the
                // deserialized boolean from the response.
                var arguments = new object[] { applicationType, companyId, id, recursive };
                return ((Task<bool>)requestBuilder.BuildRestResultFuncForMethod("CheckIfFolderContainsAnyFilesAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(bool) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task BatchRenameFoldersAsync(int applicationType, long companyId, global::System.Guid id, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchRenameFolders payload)
            {
                // The payload model carries the rename data for the folder identified by id. The
                // task only reports completion.
                var arguments = new object[] { applicationType, companyId, id, payload };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("BatchRenameFoldersAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchRenameFolders) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchRenameFoldersPrevalidate.BatchRenameFoldersPrevalidateResponse> BatchRenameFoldersPrevalidateAsync(int applicationType, long companyId, global::System.Guid id, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchRenameFoldersPrevalidate payload)
            {
                // Same argument shape as BatchRenameFoldersAsync, but the fourth type is
                // BatchRenameFoldersPrevalidate, and the response is deserialized into the
                // response type named in the cast.
                var arguments = new object[] { applicationType, companyId, id, payload };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchRenameFoldersPrevalidate.BatchRenameFoldersPrevalidateResponse>)requestBuilder.BuildRestResultFuncForMethod("BatchRenameFoldersPrevalidateAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchRenameFoldersPrevalidate) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task MoveRenameFolderAsync(int applicationType, long companyId, global::System.Guid id, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.MoveRenameFolder payload)
            {
                // MoveRenameFolder is another {int, long, Guid, model} call; only its name and
                // model type distinguish it from the batch rename methods.
                var arguments = new object[] { applicationType, companyId, id, payload };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("MoveRenameFolderAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.MoveRenameFolder) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.FolderContentWithThumbnails> GetFolderContentWithThumbnailsAsync(int applicationType, long companyId, global::System.Guid id)
            {
                // Mirrors GetFolderContentByIdAsync's arguments but resolves to
                // FolderContentWithThumbnails.
                var arguments = new object[] { applicationType, companyId, id };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.FolderContentWithThumbnails>)requestBuilder.BuildRestResultFuncForMethod("GetFolderContentWithThumbnailsAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.DeletedDocumentHeader>> GetRecycleBinAsync(int applicationType, long companyId)
            {
                // Only the two scoping values are passed. The result is an enumerable of
                // DeletedDocumentHeader.
                var arguments = new object[] { applicationType, companyId };
                return ((Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.DeletedDocumentHeader>>)requestBuilder.BuildRestResultFuncForMethod("GetRecycleBinAsync", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task EmptyRecycleBinAsync(int applicationType, long companyId)
            {
                // Shares the key {int, long} with several getters, which is why the exact name
                // string is what picks this method.
                var arguments = new object[] { applicationType, companyId };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("EmptyRecycleBinAsync", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<object> LockTypeBatchInvoices(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchLockStatus batchLockStatus)
            {
                // Task<object> means the response is deserialized with object as its target, so
                // the caller receives whatever untyped representation the configured serializer
                // produces.
                var arguments = new object[] { applicationType, companyId, batchLockStatus };
                return ((Task<object>)requestBuilder.BuildRestResultFuncForMethod("LockTypeBatchInvoices", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchLockStatus) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<object> LockTypeBatchReceivedInvoices(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchLockStatus batchLockStatus)
            {
                // Same BatchLockStatus payload and Task<object> result as LockTypeBatchInvoices;
                // only the name key differs.
                var arguments = new object[] { applicationType, companyId, batchLockStatus };
                return ((Task<object>)requestBuilder.BuildRestResultFuncForMethod("LockTypeBatchReceivedInvoices", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchLockStatus) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<object> LockTypeBatchReceipts(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchLockStatus batchLockStatus)
            {
                // Third variant taking BatchLockStatus, again told apart by name alone since the
                // type lists of all three lock methods are identical.
                var arguments = new object[] { applicationType, companyId, batchLockStatus };
                return ((Task<object>)requestBuilder.BuildRestResultFuncForMethod("LockTypeBatchReceipts", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchLockStatus) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<object> UnlockTypeBatchInvoices(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchUnlockStatus batchUnlockStatus)
            {
                // Takes BatchUnlockStatus instead of BatchLockStatus. The fourth type in the list
                // therefore also separates it from the lock methods.
                var arguments = new object[] { applicationType, companyId, batchUnlockStatus };
                return ((Task<object>)requestBuilder.BuildRestResultFuncForMethod("UnlockTypeBatchInvoices", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchUnlockStatus) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<object> UnlockTypeBatchReceivedInvoices(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchUnlockStatus batchUnlockStatus)
            {
                // Unlock variant sharing its type list with UnlockTypeBatchInvoices; the name
                // string decides the target method.
                var arguments = new object[] { applicationType, companyId, batchUnlockStatus };
                return ((Task<object>)requestBuilder.BuildRestResultFuncForMethod("UnlockTypeBatchReceivedInvoices", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchUnlockStatus) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<object> UnlockTypeBatchReceipts(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchUnlockStatus batchUnlockStatus)
            {
                // Last of the unlock variants; its result is again Task<object>.
                var arguments = new object[] { applicationType, companyId, batchUnlockStatus };
                return ((Task<object>)requestBuilder.BuildRestResultFuncForMethod("UnlockTypeBatchReceipts", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchUnlockStatus) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task SetDocumentRights(int applicationType, long companyId, global::System.Guid documentId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UserRights userDocumentRights)
            {
                // First of two overloads named SetDocumentRights. The fourth entry of the type
                // array, UserRights here, is what makes the builder pick this overload rather than
                // the DocumentRightsInvitation one.
                var arguments = new object[] { applicationType, companyId, documentId, userDocumentRights };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("SetDocumentRights", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UserRights) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task SetDocumentRights(int applicationType, long companyId, global::System.Guid documentId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.DocumentRightsInvitation invitation)
            {
                // Second SetDocumentRights overload. It is selected by
                // typeof(DocumentRightsInvitation) in the type list, because the name alone
                // matches both overloads.
                var arguments = new object[] { applicationType, companyId, documentId, invitation };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("SetDocumentRights", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.DocumentRightsInvitation) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task RemoveDocumentRights(int applicationType, long companyId, global::System.Guid documentId, long userId)
            {
                // Overload taking userId as a long; for example, 42 boxes to a long, and
                // typeof(long) in the list selects this overload.
                var arguments = new object[] { applicationType, companyId, documentId, userId };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("RemoveDocumentRights", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task RemoveDocumentRights(int applicationType, long companyId, global::System.Guid documentId, string userEmail)
            {
                // Overload taking userEmail as a string. The string entry in the type list tells
                // it apart from the long userId overload even when userEmail is null.
                var arguments = new object[] { applicationType, companyId, documentId, userEmail };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("RemoveDocumentRights", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(string) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.DocumentRights> GetUserRightsForDocument(int applicationType, long companyId, global::System.Guid documentId)
            {
                // Resolves to a single DocumentRights for the given document.
                var arguments = new object[] { applicationType, companyId, documentId };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.DocumentRights>)requestBuilder.BuildRestResultFuncForMethod("GetUserRightsForDocument", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.DocumentRights>> GetAllUsersDocumentRights(int applicationType, long companyId)
            {
                // Only the scoping values; the result is an enumerable of DocumentRights.
                var arguments = new object[] { applicationType, companyId };
                return ((Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.DocumentRights>>)requestBuilder.BuildRestResultFuncForMethod("GetAllUsersDocumentRights", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UserRights>> GetAllUsersWithRightsForDocument(int applicationType, long companyId, global::System.Guid documentId)
            {
                // Keyed by documentId like GetUserRightsForDocument, but resolves to an enumerable
                // of UserRights.
                var arguments = new object[] { applicationType, companyId, documentId };
                return ((Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UserRights>>)requestBuilder.BuildRestResultFuncForMethod("GetAllUsersWithRightsForDocument", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.User> GetCurrentUserInfo(int applicationType)
            {
                // A single-element array: only applicationType is sent, with no companyId,
                // matching the one-entry type list.
                var arguments = new object[] { applicationType };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.User>)requestBuilder.BuildRestResultFuncForMethod("GetCurrentUserInfo", new Type[] { typeof(int) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task DeleteCurrentUser(int applicationType)
            {
                // Same single-int key as GetCurrentUserInfo; the name string is what routes this
                // call.
                var arguments = new object[] { applicationType };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("DeleteCurrentUser", new Type[] { typeof(int) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::System.Guid> CreateVersionAsync(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CreateVersion payload)
            {
                // Sends a CreateVersion payload and resolves to a Guid, which as a value type is
                // never null once awaited.
                var arguments = new object[] { applicationType, companyId, payload };
                return ((Task<global::System.Guid>)requestBuilder.BuildRestResultFuncForMethod("CreateVersionAsync", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CreateVersion) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::System.IO.Stream> CreateVersionV2Async(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CreateVersion payload)
            {
                // Same arguments as CreateVersionAsync, but Task<Stream>. Refit returns the
                // response body as a stream rather than deserializing it, so the caller owns the
                // stream and should dispose it.
                var arguments = new object[] { applicationType, companyId, payload };
                return ((Task<global::System.IO.Stream>)requestBuilder.BuildRestResultFuncForMethod("CreateVersionV2Async", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CreateVersion) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Version> GetVersionAsync(int applicationType, long companyId, global::System.Guid versionId)
            {
                // Looks up one Version by versionId. The Version named here is the SDK model, not
                // System.Version, as the qualified name shows.
                var arguments = new object[] { applicationType, companyId, versionId };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Version>)requestBuilder.BuildRestResultFuncForMethod("GetVersionAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Version>> GetAllVersionsAsync(int applicationType, long companyId)
            {
                // Returns an enumerable of the SDK's Version model for the company.
                var arguments = new object[] { applicationType, companyId };
                return ((Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Version>>)requestBuilder.BuildRestResultFuncForMethod("GetAllVersionsAsync", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task RestoreVersionAsync(int applicationType, long companyId, global::System.Guid versionId, bool isDesktop, string desktopFolderName)
            {
                // isDesktop is a bool and desktopFolderName a string. A null folder name becomes a
                // null element while the type list still names string.
                var arguments = new object[] { applicationType, companyId, versionId, isDesktop, desktopFolderName };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("RestoreVersionAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(bool), typeof(string) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task RestoreVersionV2Async(int applicationType, long companyId, global::System.Guid versionId, global::System.IO.Stream versionDocuments)
            {
                // The stream is placed in the array as is. This method neither reads, rewinds nor
                // disposes it, so its position and lifetime stay with the caller at least until
                // the returned task completes.
                var arguments = new object[] { applicationType, companyId, versionId, versionDocuments };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("RestoreVersionV2Async", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::System.IO.Stream) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Export.ExportResult<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities.Receipt>>> GetReceiptsAsync(int applicationType, long companyId, global::System.DateTimeOffset? lastModifiedTimeStamp, global::System.DateTime? dateFrom, global::System.DateTime? dateTo)
            {
                // Nullable filters box to null when they have no value. For example,
                // lastModifiedTimeStamp null with only dateFrom set gives {app, company, null,
                // dateFrom, null}, and the type list still names DateTimeOffset? and DateTime?, so
                // the lookup is unchanged.
                var arguments = new object[] { applicationType, companyId, lastModifiedTimeStamp, dateFrom, dateTo };
                // The result is an ExportResult wrapping an enumerable of Receipt.
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Export.ExportResult<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities.Receipt>>>)requestBuilder.BuildRestResultFuncForMethod("GetReceiptsAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.DateTimeOffset?), typeof(global::System.DateTime?), typeof(global::System.DateTime?) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Export.ExportResult<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities.ReceivedInvoice>>> GetReceivedInvoicesAsync(int applicationType, long companyId, global::System.DateTimeOffset? lastModifiedTimeStamp, global::System.DateTime? dateFrom, global::System.DateTime? dateTo)
            {
                // Same five-value shape and null handling as GetReceiptsAsync; only the name key
                // and the element type of the result differ.
                var arguments = new object[] { applicationType, companyId, lastModifiedTimeStamp, dateFrom, dateTo };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Export.ExportResult<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities.ReceivedInvoice>>>)requestBuilder.BuildRestResultFuncForMethod("GetReceivedInvoicesAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.DateTimeOffset?), typeof(global::System.DateTime?), typeof(global::System.DateTime?) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Export.ExportResult<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities.Invoice>>> GetInvoicesAsync(int applicationType, long companyId, global::System.DateTimeOffset? lastModifiedTimeStamp, global::System.DateTime? dateFrom, global::System.DateTime? dateTo)
            {
                // Third export call with the same nullable filters; it resolves to an ExportResult
                // of Invoice items.
                var arguments = new object[] { applicationType, companyId, lastModifiedTimeStamp, dateFrom, dateTo };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Export.ExportResult<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities.Invoice>>>)requestBuilder.BuildRestResultFuncForMethod("GetInvoicesAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.DateTimeOffset?), typeof(global::System.DateTime?), typeof(global::System.DateTime?) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Licenses.License> GetLicensesAsync(int applicationType, long companyId)
            {
                // Resolves to a single License object for the company.
                var arguments = new object[] { applicationType, companyId };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Licenses.License>)requestBuilder.BuildRestResultFuncForMethod("GetLicensesAsync", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task CopyDocuments(int applicationType, long companyId, int entityType, global::System.Guid documentId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CopyCommand copyCommand)
            {
                // entityType is a second int placed between companyId and documentId. The list
                // {int, long, int, Guid, CopyCommand} must keep that order.
                var arguments = new object[] { applicationType, companyId, entityType, documentId, copyCommand };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("CopyDocuments", new Type[] { typeof(int), typeof(long), typeof(int), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CopyCommand) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task CopyDocumentFromUri(int applicationType, long companyId, int entityType, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CopyFromUriCommand copyCommand)
            {
                // Like CopyDocuments but with no document Guid and a CopyFromUriCommand payload,
                // so the type list has four entries.
                var arguments = new object[] { applicationType, companyId, entityType, copyCommand };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("CopyDocumentFromUri", new Type[] { typeof(int), typeof(long), typeof(int), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CopyFromUriCommand) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking.ConsentStatus> GetConsentStatusAsync(int applicationType, long companyId)
            {
                // Resolves to the ConsentStatus model for the company.
                var arguments = new object[] { applicationType, companyId };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking.ConsentStatus>)requestBuilder.BuildRestResultFuncForMethod("GetConsentStatusAsync", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking.BankAccount>> GetBankAccountsAsync(int applicationType, long companyId, bool retrieveBalance)
            {
                // retrieveBalance is sent as a boxed bool; the result is an enumerable of
                // BankAccount.
                var arguments = new object[] { applicationType, companyId, retrieveBalance };
                return ((Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking.BankAccount>>)requestBuilder.BuildRestResultFuncForMethod("GetBankAccountsAsync", new Type[] { typeof(int), typeof(long), typeof(bool) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            public Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking.Transaction>> GetTransactionsAsync(int applicationType, long companyId, string iban, global::System.DateTime? dateFrom, global::System.DateTime? dateTo, long? idGreaterThan)
            {
                // Six values. idGreaterThan is a long? that boxes to null when empty, so a call
                // with only iban set gives {app, company, iban, null, null, null}, and the lookup
                // is still matched by the declared types.
                var arguments = new object[] { applicationType, companyId, iban, dateFrom, dateTo, idGreaterThan };
                return ((Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking.Transaction>>)requestBuilder.BuildRestResultFuncForMethod("GetTransactionsAsync", new Type[] { typeof(int), typeof(long), typeof(string), typeof(global::System.DateTime?), typeof(global::System.DateTime?), typeof(long?) }, null)(Client, arguments));
            }

            /// <inheritdoc />
            Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Companies.Company>> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetCompaniesAsync(int applicationType, string registrationId)
            {
                // Explicit implementation that calls through IApiService reach. It builds the same
                // request as the public GetCompaniesAsync, so any change to the name string or
                // type list must be made in both copies.
                var arguments = new object[] { applicationType, registrationId };
                return ((Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Companies.Company>>)requestBuilder.BuildRestResultFuncForMethod("GetCompaniesAsync", new Type[] { typeof(int), typeof(string) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Subscription> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetSubcriptionAsync(int applicationType, long companyId)
            {
                // Interface-side copy of GetSubcriptionAsync. Code holding an IApiService
                // reference lands here, not in the public method.
                var arguments = new object[] { applicationType, companyId };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Subscription>)requestBuilder.BuildRestResultFuncForMethod("GetSubcriptionAsync", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.UpdateSubcriptionAsync(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UpdateSubscription subscription)
            {
                // Same array and key as the public UpdateSubcriptionAsync; only the entry point
                // differs.
                var arguments = new object[] { applicationType, companyId, subscription };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("UpdateSubcriptionAsync", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UpdateSubscription) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.SetUserRoleInSubscription(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.SetUserRole userRole)
            {
                // Interface-bound copy of SetUserRoleInSubscription with an identical argument
                // order.
                var arguments = new object[] { applicationType, companyId, userRole };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("SetUserRoleInSubscription", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.SetUserRole) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.GetRole> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetCurrentUserRole(int applicationType, long companyId)
            {
                // Explicit copy of GetCurrentUserRole. The cast to Task<GetRole> restores the
                // declared result type, as in the public method.
                var arguments = new object[] { applicationType, companyId };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.GetRole>)requestBuilder.BuildRestResultFuncForMethod("GetCurrentUserRole", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.RemoveUserFromSubscription(int applicationType, long companyId, long userId, string contactEmail, string contactPhone)
            {
                // Keeps the same contactEmail-then-contactPhone order as the public copy, so both
                // entry points send the same request.
                var arguments = new object[] { applicationType, companyId, userId, contactEmail, contactPhone };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("RemoveUserFromSubscription", new Type[] { typeof(int), typeof(long), typeof(long), typeof(string), typeof(string) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.DeleteSubscriptionInvitation(int applicationType, long companyId, string email, string contactEmail, string contactPhone)
            {
                // Interface copy of DeleteSubscriptionInvitation; its three strings are bound by
                // position exactly as in the public method.
                var arguments = new object[] { applicationType, companyId, email, contactEmail, contactPhone };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("DeleteSubscriptionInvitation", new Type[] { typeof(int), typeof(long), typeof(string), typeof(string), typeof(string) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.GetSubscriptionRole>> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetAllSubscriptionUsers(int applicationType, long companyId)
            {
                // Explicit copy of GetAllSubscriptionUsers with the {int, long} key.
                var arguments = new object[] { applicationType, companyId };
                return ((Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.GetSubscriptionRole>>)requestBuilder.BuildRestResultFuncForMethod("GetAllSubscriptionUsers", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::Ralrevio.Esw.DesktopInternal.Sdk.DocumentSharedAccessSignature> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.CreateDocumentAsync(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CreateDocument document)
            {
                // Interface copy of CreateDocumentAsync, returning the
                // DocumentSharedAccessSignature task unawaited.
                var arguments = new object[] { applicationType, companyId, document };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.DocumentSharedAccessSignature>)requestBuilder.BuildRestResultFuncForMethod("CreateDocumentAsync", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CreateDocument) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Document> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetDocumentAsync(int applicationType, long companyId, global::System.Guid documentId)
            {
                // Explicit GetDocumentAsync. Its Guid argument is boxed just as in the public
                // copy.
                var arguments = new object[] { applicationType, companyId, documentId };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Document>)requestBuilder.BuildRestResultFuncForMethod("GetDocumentAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.UpdateDocumentStatusAsync(int applicationType, long companyId, global::System.Guid id, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UpdateDocumentStatus document)
            {
                // Interface copy of UpdateDocumentStatusAsync; the fourth type entry must match
                // the public one.
                var arguments = new object[] { applicationType, companyId, id, document };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("UpdateDocumentStatusAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UpdateDocumentStatus) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.UpdateDocumentMetaDataAsync(int applicationType, long companyId, global::System.Guid id, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UpdateDocumentMetaData document)
            {
                // Explicit UpdateDocumentMetaDataAsync, kept in step with its public twin.
                var arguments = new object[] { applicationType, companyId, id, document };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("UpdateDocumentMetaDataAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UpdateDocumentMetaData) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.MoveDocument(int applicationType, long companyId, global::System.Guid id, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.MoveDocument moveDocument)
            {
                // Interface copy of MoveDocument with the same four-element argument array.
                var arguments = new object[] { applicationType, companyId, id, moveDocument };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("MoveDocument", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.MoveDocument) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.RenameDocument(int applicationType, long companyId, global::System.Guid id, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.RenameDocument renameDocument)
            {
                // Interface copy of RenameDocument; the model type in the list is again the
                // Sdk.Models one.
                var arguments = new object[] { applicationType, companyId, id, renameDocument };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("RenameDocument", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.RenameDocument) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.DeleteDocumentAsync(int applicationType, long companyId, global::System.Guid id, bool recursive)
            {
                // Explicit DeleteDocumentAsync. The recursive flag is boxed and passed through
                // unchanged.
                var arguments = new object[] { applicationType, companyId, id, recursive };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("DeleteDocumentAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(bool) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.HardDeleteDocumentAsync(int applicationType, long companyId, global::System.Guid id, bool recursive)
            {
                // Interface copy of HardDeleteDocumentAsync, separated from DeleteDocumentAsync
                // only by its name string.
                var arguments = new object[] { applicationType, companyId, id, recursive };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("HardDeleteDocumentAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(bool) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Item.FolderContentItemWithThumbnail<object>> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetDocumentWithThumbnailAsync(int applicationType, long companyId, global::System.Guid id)
            {
                // Explicit GetDocumentWithThumbnailAsync, returning the closed generic item type.
                var arguments = new object[] { applicationType, companyId, id };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Item.FolderContentItemWithThumbnail<object>>)requestBuilder.BuildRestResultFuncForMethod("GetDocumentWithThumbnailAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.DeleteAllDocumentsForUserAsync(int applicationType, long companyId, long userId)
            {
                // Interface copy of DeleteAllDocumentsForUserAsync; the companyId-then-userId
                // order matters here too.
                var arguments = new object[] { applicationType, companyId, userId };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("DeleteAllDocumentsForUserAsync", new Type[] { typeof(int), typeof(long), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.FolderContent> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetFolderContentAsync(int applicationType, long companyId, string path, bool createIfNotExist)
            {
                // Explicit GetFolderContentAsync; a null path still travels as a null element.
                var arguments = new object[] { applicationType, companyId, path, createIfNotExist };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.FolderContent>)requestBuilder.BuildRestResultFuncForMethod("GetFolderContentAsync", new Type[] { typeof(int), typeof(long), typeof(string), typeof(bool) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::System.Guid> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetFolderIdAsync(int applicationType, long companyId, string path, bool createIfNotExist)
            {
                // Interface copy of GetFolderIdAsync, resolving to a non-nullable Guid.
                var arguments = new object[] { applicationType, companyId, path, createIfNotExist };
                return ((Task<global::System.Guid>)requestBuilder.BuildRestResultFuncForMethod("GetFolderIdAsync", new Type[] { typeof(int), typeof(long), typeof(string), typeof(bool) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::System.Guid> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetFolderIdFromParentAsync(int applicationType, long companyId, global::System.Guid parentId, string path, bool createIfNotExist)
            {
                // Explicit GetFolderIdFromParentAsync; parentId still precedes path.
                var arguments = new object[] { applicationType, companyId, parentId, path, createIfNotExist };
                return ((Task<global::System.Guid>)requestBuilder.BuildRestResultFuncForMethod("GetFolderIdFromParentAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(string), typeof(bool) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.FolderContent> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetFolderContentByIdAsync(int applicationType, long companyId, global::System.Guid id)
            {
                // Interface copy of GetFolderContentByIdAsync.
                var arguments = new object[] { applicationType, companyId, id };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.FolderContent>)requestBuilder.BuildRestResultFuncForMethod("GetFolderContentByIdAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<bool> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.CheckIfFolderContainsAnyFilesAsync(int applicationType, long companyId, global::System.Guid id, bool recursive)
            {
                // Explicit CheckIfFolderContainsAnyFilesAsync, resolving to Task<bool>.
                var arguments = new object[] { applicationType, companyId, id, recursive };
                return ((Task<bool>)requestBuilder.BuildRestResultFuncForMethod("CheckIfFolderContainsAnyFilesAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(bool) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.BatchRenameFoldersAsync(int applicationType, long companyId, global::System.Guid id, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchRenameFolders payload)
            {
                // Interface copy of BatchRenameFoldersAsync.
                var arguments = new object[] { applicationType, companyId, id, payload };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("BatchRenameFoldersAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchRenameFolders) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchRenameFoldersPrevalidate.BatchRenameFoldersPrevalidateResponse> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.BatchRenameFoldersPrevalidateAsync(int applicationType, long companyId, global::System.Guid id, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchRenameFoldersPrevalidate payload)
            {
                // Explicit BatchRenameFoldersPrevalidateAsync, typed to the same response as the
                // public copy.
                var arguments = new object[] { applicationType, companyId, id, payload };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchRenameFoldersPrevalidate.BatchRenameFoldersPrevalidateResponse>)requestBuilder.BuildRestResultFuncForMethod("BatchRenameFoldersPrevalidateAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchRenameFoldersPrevalidate) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.MoveRenameFolderAsync(int applicationType, long companyId, global::System.Guid id, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.MoveRenameFolder payload)
            {
                // Interface copy of MoveRenameFolderAsync.
                var arguments = new object[] { applicationType, companyId, id, payload };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("MoveRenameFolderAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.MoveRenameFolder) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.FolderContentWithThumbnails> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetFolderContentWithThumbnailsAsync(int applicationType, long companyId, global::System.Guid id)
            {
                // Explicit GetFolderContentWithThumbnailsAsync.
                var arguments = new object[] { applicationType, companyId, id };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.FolderContentWithThumbnails>)requestBuilder.BuildRestResultFuncForMethod("GetFolderContentWithThumbnailsAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.DeletedDocumentHeader>> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetRecycleBinAsync(int applicationType, long companyId)
            {
                // Interface copy of GetRecycleBinAsync, using only the two scoping values.
                var arguments = new object[] { applicationType, companyId };
                return ((Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.DeletedDocumentHeader>>)requestBuilder.BuildRestResultFuncForMethod("GetRecycleBinAsync", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.EmptyRecycleBinAsync(int applicationType, long companyId)
            {
                // Explicit EmptyRecycleBinAsync; its {int, long} key is shared with other methods,
                // so the name string is what routes it.
                var arguments = new object[] { applicationType, companyId };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("EmptyRecycleBinAsync", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<object> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.LockTypeBatchInvoices(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchLockStatus batchLockStatus)
            {
                // Interface copy of LockTypeBatchInvoices, resolving to Task<object>.
                var arguments = new object[] { applicationType, companyId, batchLockStatus };
                return ((Task<object>)requestBuilder.BuildRestResultFuncForMethod("LockTypeBatchInvoices", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchLockStatus) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<object> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.LockTypeBatchReceivedInvoices(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchLockStatus batchLockStatus)
            {
                // Explicit LockTypeBatchReceivedInvoices with the BatchLockStatus payload.
                var arguments = new object[] { applicationType, companyId, batchLockStatus };
                return ((Task<object>)requestBuilder.BuildRestResultFuncForMethod("LockTypeBatchReceivedInvoices", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchLockStatus) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<object> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.LockTypeBatchReceipts(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchLockStatus batchLockStatus)
            {
                // Interface copy of LockTypeBatchReceipts.
                var arguments = new object[] { applicationType, companyId, batchLockStatus };
                return ((Task<object>)requestBuilder.BuildRestResultFuncForMethod("LockTypeBatchReceipts", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchLockStatus) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<object> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.UnlockTypeBatchInvoices(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchUnlockStatus batchUnlockStatus)
            {
                // Explicit UnlockTypeBatchInvoices with the BatchUnlockStatus payload.
                var arguments = new object[] { applicationType, companyId, batchUnlockStatus };
                return ((Task<object>)requestBuilder.BuildRestResultFuncForMethod("UnlockTypeBatchInvoices", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchUnlockStatus) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<object> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.UnlockTypeBatchReceivedInvoices(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchUnlockStatus batchUnlockStatus)
            {
                // Interface copy of UnlockTypeBatchReceivedInvoices.
                var arguments = new object[] { applicationType, companyId, batchUnlockStatus };
                return ((Task<object>)requestBuilder.BuildRestResultFuncForMethod("UnlockTypeBatchReceivedInvoices", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchUnlockStatus) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<object> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.UnlockTypeBatchReceipts(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchUnlockStatus batchUnlockStatus)
            {
                // Explicit UnlockTypeBatchReceipts, the last of the lock and unlock group.
                var arguments = new object[] { applicationType, companyId, batchUnlockStatus };
                return ((Task<object>)requestBuilder.BuildRestResultFuncForMethod("UnlockTypeBatchReceipts", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.BatchUnlockStatus) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.SetDocumentRights(int applicationType, long companyId, global::System.Guid documentId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UserRights userDocumentRights)
            {
                // Explicit implementation of the UserRights overload of SetDocumentRights.
                // typeof(UserRights) in the list picks the matching interface method.
                var arguments = new object[] { applicationType, companyId, documentId, userDocumentRights };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("SetDocumentRights", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UserRights) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.SetDocumentRights(int applicationType, long companyId, global::System.Guid documentId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.DocumentRightsInvitation invitation)
            {
                // Explicit implementation of the DocumentRightsInvitation overload; its type list
                // must differ from the UserRights one only in the fourth entry.
                var arguments = new object[] { applicationType, companyId, documentId, invitation };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("SetDocumentRights", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.DocumentRightsInvitation) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.RemoveDocumentRights(int applicationType, long companyId, global::System.Guid documentId, long userId)
            {
                // Explicit implementation of the long userId overload of RemoveDocumentRights.
                var arguments = new object[] { applicationType, companyId, documentId, userId };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("RemoveDocumentRights", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.RemoveDocumentRights(int applicationType, long companyId, global::System.Guid documentId, string userEmail)
            {
                // Explicit implementation of the string userEmail overload of
                // RemoveDocumentRights.
                var arguments = new object[] { applicationType, companyId, documentId, userEmail };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("RemoveDocumentRights", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(string) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.DocumentRights> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetUserRightsForDocument(int applicationType, long companyId, global::System.Guid documentId)
            {
                // Interface copy of GetUserRightsForDocument.
                var arguments = new object[] { applicationType, companyId, documentId };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.DocumentRights>)requestBuilder.BuildRestResultFuncForMethod("GetUserRightsForDocument", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.DocumentRights>> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetAllUsersDocumentRights(int applicationType, long companyId)
            {
                // Explicit GetAllUsersDocumentRights.
                var arguments = new object[] { applicationType, companyId };
                return ((Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.DocumentRights>>)requestBuilder.BuildRestResultFuncForMethod("GetAllUsersDocumentRights", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UserRights>> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetAllUsersWithRightsForDocument(int applicationType, long companyId, global::System.Guid documentId)
            {
                // Interface copy of GetAllUsersWithRightsForDocument.
                var arguments = new object[] { applicationType, companyId, documentId };
                return ((Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.UserRights>>)requestBuilder.BuildRestResultFuncForMethod("GetAllUsersWithRightsForDocument", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.User> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetCurrentUserInfo(int applicationType)
            {
                // Explicit GetCurrentUserInfo with a single-element argument array.
                var arguments = new object[] { applicationType };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.User>)requestBuilder.BuildRestResultFuncForMethod("GetCurrentUserInfo", new Type[] { typeof(int) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.DeleteCurrentUser(int applicationType)
            {
                // Interface copy of DeleteCurrentUser, keyed only by name and int.
                var arguments = new object[] { applicationType };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("DeleteCurrentUser", new Type[] { typeof(int) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::System.Guid> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.CreateVersionAsync(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CreateVersion payload)
            {
                // Explicit CreateVersionAsync, resolving to a Guid.
                var arguments = new object[] { applicationType, companyId, payload };
                return ((Task<global::System.Guid>)requestBuilder.BuildRestResultFuncForMethod("CreateVersionAsync", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CreateVersion) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::System.IO.Stream> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.CreateVersionV2Async(int applicationType, long companyId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CreateVersion payload)
            {
                // Interface copy of CreateVersionV2Async. The returned stream again belongs to the
                // caller.
                var arguments = new object[] { applicationType, companyId, payload };
                return ((Task<global::System.IO.Stream>)requestBuilder.BuildRestResultFuncForMethod("CreateVersionV2Async", new Type[] { typeof(int), typeof(long), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CreateVersion) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Version> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetVersionAsync(int applicationType, long companyId, global::System.Guid versionId)
            {
                // Explicit GetVersionAsync.
                var arguments = new object[] { applicationType, companyId, versionId };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Version>)requestBuilder.BuildRestResultFuncForMethod("GetVersionAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Version>> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetAllVersionsAsync(int applicationType, long companyId)
            {
                // Interface copy of GetAllVersionsAsync.
                var arguments = new object[] { applicationType, companyId };
                return ((Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Version>>)requestBuilder.BuildRestResultFuncForMethod("GetAllVersionsAsync", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.RestoreVersionAsync(int applicationType, long companyId, global::System.Guid versionId, bool isDesktop, string desktopFolderName)
            {
                // Explicit RestoreVersionAsync; isDesktop and desktopFolderName are kept in the
                // same order as in the public copy.
                var arguments = new object[] { applicationType, companyId, versionId, isDesktop, desktopFolderName };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("RestoreVersionAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(bool), typeof(string) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.RestoreVersionV2Async(int applicationType, long companyId, global::System.Guid versionId, global::System.IO.Stream versionDocuments)
            {
                // Interface copy of RestoreVersionV2Async. The caller's stream is passed through
                // without being read or disposed here.
                var arguments = new object[] { applicationType, companyId, versionId, versionDocuments };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("RestoreVersionV2Async", new Type[] { typeof(int), typeof(long), typeof(global::System.Guid), typeof(global::System.IO.Stream) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Export.ExportResult<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities.Receipt>>> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetReceiptsAsync(int applicationType, long companyId, global::System.DateTimeOffset? lastModifiedTimeStamp, global::System.DateTime? dateFrom, global::System.DateTime? dateTo)
            {
                // Explicit GetReceiptsAsync; empty nullable filters become null elements.
                var arguments = new object[] { applicationType, companyId, lastModifiedTimeStamp, dateFrom, dateTo };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Export.ExportResult<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities.Receipt>>>)requestBuilder.BuildRestResultFuncForMethod("GetReceiptsAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.DateTimeOffset?), typeof(global::System.DateTime?), typeof(global::System.DateTime?) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Export.ExportResult<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities.ReceivedInvoice>>> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetReceivedInvoicesAsync(int applicationType, long companyId, global::System.DateTimeOffset? lastModifiedTimeStamp, global::System.DateTime? dateFrom, global::System.DateTime? dateTo)
            {
                // Interface copy of GetReceivedInvoicesAsync, with the same nullable handling.
                var arguments = new object[] { applicationType, companyId, lastModifiedTimeStamp, dateFrom, dateTo };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Export.ExportResult<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities.ReceivedInvoice>>>)requestBuilder.BuildRestResultFuncForMethod("GetReceivedInvoicesAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.DateTimeOffset?), typeof(global::System.DateTime?), typeof(global::System.DateTime?) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Export.ExportResult<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities.Invoice>>> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetInvoicesAsync(int applicationType, long companyId, global::System.DateTimeOffset? lastModifiedTimeStamp, global::System.DateTime? dateFrom, global::System.DateTime? dateTo)
            {
                // Explicit GetInvoicesAsync, matching the public copy's five-entry type list.
                var arguments = new object[] { applicationType, companyId, lastModifiedTimeStamp, dateFrom, dateTo };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Export.ExportResult<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities.Invoice>>>)requestBuilder.BuildRestResultFuncForMethod("GetInvoicesAsync", new Type[] { typeof(int), typeof(long), typeof(global::System.DateTimeOffset?), typeof(global::System.DateTime?), typeof(global::System.DateTime?) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Licenses.License> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetLicensesAsync(int applicationType, long companyId)
            {
                // Interface copy of GetLicensesAsync.
                var arguments = new object[] { applicationType, companyId };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.Licenses.License>)requestBuilder.BuildRestResultFuncForMethod("GetLicensesAsync", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.CopyDocuments(int applicationType, long companyId, int entityType, global::System.Guid documentId, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CopyCommand copyCommand)
            {
                // Explicit CopyDocuments; the int entityType sits between companyId and
                // documentId.
                var arguments = new object[] { applicationType, companyId, entityType, documentId, copyCommand };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("CopyDocuments", new Type[] { typeof(int), typeof(long), typeof(int), typeof(global::System.Guid), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CopyCommand) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.CopyDocumentFromUri(int applicationType, long companyId, int entityType, global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CopyFromUriCommand copyCommand)
            {
                // Interface copy of CopyDocumentFromUri with its four-entry type list.
                var arguments = new object[] { applicationType, companyId, entityType, copyCommand };
                return ((Task)requestBuilder.BuildRestResultFuncForMethod("CopyDocumentFromUri", new Type[] { typeof(int), typeof(long), typeof(int), typeof(global::Ralrevio.Esw.DesktopInternal.Sdk.Models.CopyFromUriCommand) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking.ConsentStatus> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetConsentStatusAsync(int applicationType, long companyId)
            {
                // Explicit GetConsentStatusAsync.
                var arguments = new object[] { applicationType, companyId };
                return ((Task<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking.ConsentStatus>)requestBuilder.BuildRestResultFuncForMethod("GetConsentStatusAsync", new Type[] { typeof(int), typeof(long) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking.BankAccount>> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetBankAccountsAsync(int applicationType, long companyId, bool retrieveBalance)
            {
                // Interface copy of GetBankAccountsAsync; retrieveBalance is boxed as a bool.
                var arguments = new object[] { applicationType, companyId, retrieveBalance };
                return ((Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking.BankAccount>>)requestBuilder.BuildRestResultFuncForMethod("GetBankAccountsAsync", new Type[] { typeof(int), typeof(long), typeof(bool) }, null)(Client, arguments));
            }
            /// <inheritdoc />
            Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking.Transaction>> global::Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IApiService.GetTransactionsAsync(int applicationType, long companyId, string iban, global::System.DateTime? dateFrom, global::System.DateTime? dateTo, long? idGreaterThan)
            {
                // Explicit GetTransactionsAsync. The nullable dates and idGreaterThan box to null
                // when empty, while the declared types keep the lookup stable.
                var arguments = new object[] { applicationType, companyId, iban, dateFrom, dateTo, idGreaterThan };
                return ((Task<global::System.Collections.Generic.IEnumerable<global::Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking.Transaction>>)requestBuilder.BuildRestResultFuncForMethod("GetTransactionsAsync", new Type[] { typeof(int), typeof(long), typeof(string), typeof(global::System.DateTime?), typeof(global::System.DateTime?), typeof(long?) }, null)(Client, arguments));
            }
        }
    }
}
namespace Ralrevio.Esw.DesktopInternal.SdkRefitInternalGenerated
{
    using System;
    using System.Diagnostics;
    using System.Diagnostics.CodeAnalysis;

    /// <summary>
    /// A marker attribute with no members that can be applied to almost any target, including
    /// assemblies, types, members and delegates. It is applied to the classes above so that linkers
    /// recognising an attribute by this name keep them during trimming.
    /// </summary>
    [ExcludeFromCodeCoverage]
    [DebuggerNonUserCode]
    [AttributeUsage (AttributeTargets.Assembly | AttributeTargets.Module | AttributeTargets.Class | AttributeTargets.Struct | AttributeTargets.Enum | AttributeTargets.Constructor | AttributeTargets.Method | AttributeTargets.Property | AttributeTargets.Field | AttributeTargets.Event | AttributeTargets.Interface | AttributeTargets.Delegate)]
    sealed class PreserveAttribute : Attribute
    {
    }
}

#pragma warning restore
