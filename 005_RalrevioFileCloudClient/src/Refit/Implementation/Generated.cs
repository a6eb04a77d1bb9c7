/*
 * Implements the IApiService client interface by turning each interface call into an HTTP request
 * through Refit. Each API member packs its parameters, in declaration order, into an object array.
 * It then asks the shared IRequestBuilder for the request function keyed by the member's name and
 * parameter type list, runs that function against the held HttpClient, and casts the returned
 * object to the interface's Task type. The HttpClient and the request builder are set once in the
 * constructor and read by every call; no other state is kept. Each API member appears twice, once
 * as a public method and once as an explicit interface implementation, and the two bodies build
 * the same key and arguments.
 */
using Refit;

namespace Refit.Implementation {
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Diagnostics.CodeAnalysis;
    using System.Net.Http;
    using System.Reflection;
    using System.Threading.Tasks;

    using Ralrevio.FileCloud.ClientRefitInternalGenerated;

    
    #pragma warning disable
    /// <inheritdoc />
    [ExcludeFromCodeCoverage]
    [Preserve]
    [Obfuscation(Exclude = true)]
    [DebuggerNonUserCode]
    [EditorBrowsable(EditorBrowsableState.Never)]
    static class GeneratedRalrevio_FileCloud_Client
    {
        /// <summary>
        /// Takes its HttpClient and IRequestBuilder through the constructor and keeps no per-call
        /// state in fields. Each call builds its own argument and type arrays, so concurrent calls
        /// share only the client and the builder.
        /// </summary>
        [ExcludeFromCodeCoverage]
        [DebuggerNonUserCode]
        [Preserve]
        [Obfuscation(Exclude = true)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        class RalrevioFileCloudClientInterfacesIApiService : Ralrevio.FileCloud.Client.Interfaces.IApiService
        {
            /// <summary>
            /// Turns a method name plus a parameter type list into the function that builds and
            /// sends the matching HTTP request. It is readonly, so the builder chosen at
            /// construction serves this object for its whole lifetime.
            /// </summary>
            readonly IRequestBuilder requestBuilder;

            /// <summary>
            /// No null checks are made here. Whatever is passed is stored as given and first used
            /// when an API method runs, so a missing client or builder shows up at the first call
            /// rather than at construction.
            /// </summary>
            public RalrevioFileCloudClientInterfacesIApiService(HttpClient client, IRequestBuilder requestBuilder)
            {
                // Client is passed to every resolved request function, so all requests from this
                // instance go through this one HttpClient, together with its base address, default
                // headers and handlers.
                Client = client;
                // The builder holds the mapping from the interface's attributes to verb, route,
                // query and body. This class never reads those attributes itself, so a change to
                // an endpoint belongs on the interface, not here.
                this.requestBuilder = requestBuilder;
            }
            /// <summary>
            /// Get-only and assigned once in the constructor, so the client used for requests
            /// cannot be swapped later. Code holding the instance can still read it, for example to
            /// check its base address.
            /// </summary>
            public System.Net.Http.HttpClient Client { get; }
            /// <inheritdoc />
            public Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.Subscription>> GetSubcriptionsAsync()
            {
                // An empty array pairs with the empty type list below to select the parameterless
                // interface member. The request function still receives a real array, so it never
                // has to deal with a null argument list.
                var arguments = new object[]{};
                // The name literal and the Type array together form the lookup key. The literal
                // must match the interface member's spelling exactly, including Subcription as
                // written there; renaming the interface member without changing this string would
                // leave the lookup on a name that no longer exists. The result is cast straight to
                // Task<IEnumerable<Subscription>>, so a task of any other result type would make
                // this line throw InvalidCastException instead of returning a faulted task.
                return (Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.Subscription>>) requestBuilder.BuildRestResultFuncForMethod("GetSubcriptionsAsync", new Type[] { })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Ralrevio.FileCloud.XchangeObjects.Models.Subscription> GetSubcriptionAsync(Guid subscriptionId)
            {
                // The Guid is boxed into slot 0. The request function reads arguments by position,
                // so slot 0 must hold the value of the interface member's first parameter.
                var arguments = new object[]{subscriptionId};
                // The single typeof(Guid) lines up with the single boxed Guid in arguments. If the
                // two arrays disagree in length or order, the request function would read a value
                // against the wrong parameter description.
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.Subscription>) requestBuilder.BuildRestResultFuncForMethod("GetSubcriptionAsync", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task UpdateSubcriptionAsync(Guid subscriptionId, Ralrevio.FileCloud.XchangeObjects.Models.UpdateSubscription subscription)
            {
                // The order is subscriptionId, then subscription, as declared. Swapping them would
                // still compile, because both go into object[], but it would put the
                // UpdateSubscription object in the slot where the id is expected.
                var arguments = new object[]{subscriptionId, subscription};
                // The result is cast only to the non-generic Task, so completion is all the caller
                // sees. No response content is handed back from this member.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("UpdateSubcriptionAsync", new Type[] { typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.UpdateSubscription) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task DeleteSubcriptionAsync(Guid subscriptionId)
            {
                var arguments = new object[]{subscriptionId};
                // This member and HardDeleteSubcriptionAsync have the same parameter types (one
                // Guid), so only the name literal tells the two requests apart. Copying one body
                // into the other without changing the literal would send the other kind of delete.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("DeleteSubcriptionAsync", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task HardDeleteSubcriptionAsync(Guid subscriptionId)
            {
                var arguments = new object[]{subscriptionId};
                // This has the same single-Guid key shape as DeleteSubcriptionAsync above; the
                // string literal alone selects this request.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("HardDeleteSubcriptionAsync", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task SetUserRoleInSubscription(Guid subscriptionId, Ralrevio.FileCloud.XchangeObjects.Models.SetUserRole userRole)
            {
                // userRole goes into the second slot. A null userRole is stored as a null
                // reference and passed on unchanged, because nothing here checks it.
                var arguments = new object[]{subscriptionId, userRole};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("SetUserRoleInSubscription", new Type[] { typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.SetUserRole) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Ralrevio.FileCloud.XchangeObjects.Models.GetRole> GetCurrentUserRole(Guid subscriptionId)
            {
                var arguments = new object[]{subscriptionId};
                // The name literal has no Async suffix, matching the interface member as declared.
                // Lookups compare the name as written, so adding a suffix here without changing
                // the interface would break resolution.
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.GetRole>) requestBuilder.BuildRestResultFuncForMethod("GetCurrentUserRole", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task RemoveUserFromSubscriptionById(Guid subscriptionId, long userId, string contactEmail, string contactPhone, bool doNotSendInfoEmail)
            {
                // Five values go in, in declaration order. For example, (s, 42, "a", "b", true)
                // becomes [s, 42L boxed, "a", "b", true boxed], and the type list must give Guid,
                // long, string, string, bool in the same positions.
                var arguments = new object[]{subscriptionId, userId, contactEmail, contactPhone, doNotSendInfoEmail};
                // The second type, long, separates this key from
                // RemoveUserFromSubscriptionByEmail's, whose second type is string; the two names
                // differ as well. The bool flag in the last slot is forwarded as given, with no
                // default applied here.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("RemoveUserFromSubscriptionById", new Type[] { typeof(Guid), typeof(long), typeof(string), typeof(string), typeof(bool) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task RemoveUserFromSubscriptionByEmail(Guid subscriptionId, string email, string contactEmail, string contactPhone, bool doNotSendInfoEmail)
            {
                // email takes the second slot, where the ById variant puts a long userId. The
                // remaining three slots, contactEmail, contactPhone and doNotSendInfoEmail, sit in
                // the same positions as in that variant.
                var arguments = new object[]{subscriptionId, email, contactEmail, contactPhone, doNotSendInfoEmail};
                // This key (Guid, string, string, string, bool) has exactly the same type list as
                // DeleteSubscriptionInvitation's, so only the name literal keeps the two requests
                // apart.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("RemoveUserFromSubscriptionByEmail", new Type[] { typeof(Guid), typeof(string), typeof(string), typeof(string), typeof(bool) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task DeleteSubscriptionInvitation(Guid subscriptionId, string email, string contactEmail, string contactPhone, bool doNotSendInfoEmail)
            {
                // contactEmail and contactPhone may be null. The array holds nulls as they are,
                // and how a null value shows up in the request is left to the request function,
                // not decided here.
                var arguments = new object[]{subscriptionId, email, contactEmail, contactPhone, doNotSendInfoEmail};
                // The type list repeats the one in RemoveUserFromSubscriptionByEmail slot for
                // slot. Any change to this member's parameters must be made in the interface,
                // here, and in the explicit copy further down.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("DeleteSubscriptionInvitation", new Type[] { typeof(Guid), typeof(string), typeof(string), typeof(string), typeof(bool) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.GetSubscriptionRole>> GetAllSubscriptionUsers(Guid subscriptionId)
            {
                // A single boxed Guid is the only input; the result depends on nothing else
                // supplied by this class.
                var arguments = new object[]{subscriptionId};
                // The declared result is IEnumerable<GetSubscriptionRole>. Callers should rely
                // only on that interface and not on the concrete collection that deserialization
                // produced behind it.
                return (Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.GetSubscriptionRole>>) requestBuilder.BuildRestResultFuncForMethod("GetAllSubscriptionUsers", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Ralrevio.FileCloud.XchangeObjects.Models.SubscriptionWithFolder> CreateSubscriptionWithFolder(string subscriptionName, string folderName)
            {
                // This is the only member whose first argument is a string rather than a Guid.
                // Both values are references, so either may be null and is forwarded as such.
                var arguments = new object[]{subscriptionName, folderName};
                // The type list (string, string) is the whole key besides the name. Adding a
                // parameter to the interface member means adding it both to the argument array and
                // to this list, in the same position.
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.SubscriptionWithFolder>) requestBuilder.BuildRestResultFuncForMethod("CreateSubscriptionWithFolder", new Type[] { typeof(string), typeof(string) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Ralrevio.FileCloud.XchangeObjects.DocumentSharedAccessSignature> CreateDocumentAsync(Guid subscriptionId, Ralrevio.FileCloud.XchangeObjects.Models.CreateDocument document)
            {
                // The document description goes in slot 1, behind the subscription id, with no
                // checks or changes made here.
                var arguments = new object[]{subscriptionId, document};
                // The result type is in XchangeObjects rather than XchangeObjects.Models. The cast
                // must name the same type the interface declares, or it would refer to a different
                // type and fail at run time.
                return (Task<Ralrevio.FileCloud.XchangeObjects.DocumentSharedAccessSignature>) requestBuilder.BuildRestResultFuncForMethod("CreateDocumentAsync", new Type[] { typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.CreateDocument) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.DocumentSharedAccessSignatureWithAttachmentId>> CreateDocumentsAsync(Guid subscriptionId, Ralrevio.FileCloud.XchangeObjects.Models.CreateMultipleDocumentsWithAttachmentId documents)
            {
                // documents is one object that carries the whole batch; it takes a single slot,
                // however many items it holds.
                var arguments = new object[]{subscriptionId, documents};
                // The name differs from CreateDocumentAsync by one letter, and the body type in
                // the type list differs too, so the keys stay distinct. Each item in the result is
                // the attachment-id variant of the shared access signature type.
                return (Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.DocumentSharedAccessSignatureWithAttachmentId>>) requestBuilder.BuildRestResultFuncForMethod("CreateDocumentsAsync", new Type[] { typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.CreateMultipleDocumentsWithAttachmentId) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Ralrevio.FileCloud.XchangeObjects.Models.Document> GetDocumentAsync(Guid subscriptionId, Guid documentId)
            {
                // Both values are Guids, so the type list cannot catch a swap. The order in this
                // array, subscriptionId first and documentId second, is the only thing that keeps
                // the two ids in their places.
                var arguments = new object[]{subscriptionId, documentId};
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.Document>) requestBuilder.BuildRestResultFuncForMethod("GetDocumentAsync", new Type[] { typeof(Guid), typeof(Guid) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task UpdateDocumentStatusAsync(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.UpdateDocumentStatus document)
            {
                // Slot 1 holds the document id named id. The same three-slot shape (Guid, Guid,
                // body) is used by UpdateDocumentMetaDataAsync, MoveDocument and RenameDocument;
                // only the body type in slot 2 differs.
                var arguments = new object[]{subscriptionId, id, document};
                // The third type, UpdateDocumentStatus, is what separates this key from the
                // metadata update that follows, besides the name literal.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("UpdateDocumentStatusAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.UpdateDocumentStatus) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task UpdateDocumentMetaDataAsync(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.UpdateDocumentMetaData document)
            {
                var arguments = new object[]{subscriptionId, id, document};
                // Passing an UpdateDocumentStatus object where UpdateDocumentMetaData is expected
                // would not compile at the interface call. Inside this body, however, the array
                // would accept it, so keep the array, the type list and the signature in step.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("UpdateDocumentMetaDataAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.UpdateDocumentMetaData) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task MoveDocument(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.MoveDocument moveDocument)
            {
                var arguments = new object[]{subscriptionId, id, moveDocument};
                // The move payload takes slot 2, and the document being moved is identified by id
                // in slot 1.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("MoveDocument", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.MoveDocument) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task RenameDocument(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.RenameDocument renameDocument)
            {
                var arguments = new object[]{subscriptionId, id, renameDocument};
                // RenameDocument has the same shape as MoveDocument; here the payload type
                // RenameDocument is the third entry of the key.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("RenameDocument", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.RenameDocument) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task DeleteDocumentAsync(Guid subscriptionId, Guid id, bool recursive)
            {
                // recursive is boxed as a bool. False is a real value, not an absent one, so it is
                // passed on exactly like true.
                var arguments = new object[]{subscriptionId, id, recursive};
                // The key (Guid, Guid, bool) is shared with HardDeleteDocumentAsync, so the name
                // literal alone decides which delete request is sent.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("DeleteDocumentAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(bool) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task HardDeleteDocumentAsync(Guid subscriptionId, Guid id, bool recursive)
            {
                var arguments = new object[]{subscriptionId, id, recursive};
                // Same arguments and type list as DeleteDocumentAsync above; keep the literal
                // distinct when editing either one.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("HardDeleteDocumentAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(bool) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Ralrevio.FileCloud.XchangeObjects.Models.Item.FolderContentItemWithThumbnail<object>> GetDocumentWithThumbnailAsync(Guid subscriptionId, Guid id)
            {
                // subscriptionId and id are both Guids, so only their order in the array keeps the
                // subscription and item ids apart.
                var arguments = new object[]{subscriptionId, id};
                // The closed generic FolderContentItemWithThumbnail<object> is part of the cast
                // target. The task must carry exactly that closed type; a result built with any
                // other type argument would not cast.
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.Item.FolderContentItemWithThumbnail<object>>) requestBuilder.BuildRestResultFuncForMethod("GetDocumentWithThumbnailAsync", new Type[] { typeof(Guid), typeof(Guid) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task DeleteAllDocumentsForUserAsync(Guid subscriptionId, long userId)
            {
                // userId is declared long, so an int passed at the call site is widened before
                // boxing. The boxed value is therefore a long, matching typeof(long) below.
                var arguments = new object[]{subscriptionId, userId};
                // The two-slot key (Guid, long) is shared by no other member.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("DeleteAllDocumentsForUserAsync", new Type[] { typeof(Guid), typeof(long) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Ralrevio.FileCloud.XchangeObjects.Models.CopiedDocument> CopyDocument(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.CopyDocument payload)
            {
                // The payload in slot 2 describes the copy; the source item is identified by id in
                // slot 1.
                var arguments = new object[]{subscriptionId, id, payload};
                // CopyDocument and CopyDocumentFromUri return the same CopiedDocument type, so
                // callers can treat both results alike.
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.CopiedDocument>) requestBuilder.BuildRestResultFuncForMethod("CopyDocument", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.CopyDocument) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Ralrevio.FileCloud.XchangeObjects.Models.CopiedDocument> CopyDocumentFromUri(Guid subscriptionId, Ralrevio.FileCloud.XchangeObjects.Models.CopyDocumentFromUri payload)
            {
                // Unlike CopyDocument, there is no item id. The source is whatever the
                // CopyDocumentFromUri payload carries, so the array has just two slots.
                var arguments = new object[]{subscriptionId, payload};
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.CopiedDocument>) requestBuilder.BuildRestResultFuncForMethod("CopyDocumentFromUri", new Type[] { typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.CopyDocumentFromUri) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task CreateDocumentExpiration(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.DocumentTtl payload)
            {
                // The DocumentTtl payload goes in slot 2 for the item named by id.
                var arguments = new object[]{subscriptionId, id, payload};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("CreateDocumentExpiration", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.DocumentTtl) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task DeleteDocumentExpiration(Guid subscriptionId, Guid id)
            {
                // The delete counterpart has no payload, only the two ids. Its key (Guid, Guid)
                // differs from CreateDocumentExpiration's three-entry key.
                var arguments = new object[]{subscriptionId, id};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("DeleteDocumentExpiration", new Type[] { typeof(Guid), typeof(Guid) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Ralrevio.FileCloud.XchangeObjects.Models.FolderContent> GetFolderContentAsync(Guid subscriptionId, string path, bool createIfNotExist)
            {
                // No path parsing or folder creation happens in this class. path and
                // createIfNotExist are forwarded as given, including a null path.
                var arguments = new object[]{subscriptionId, path, createIfNotExist};
                // GetFolderContentAsync, GetFolderIdAsync and the two FromParent or ById variants
                // share their first slot, but their type lists differ in length or types, except
                // that GetFolderIdAsync has exactly this list, so the name literal must be right.
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.FolderContent>) requestBuilder.BuildRestResultFuncForMethod("GetFolderContentAsync", new Type[] { typeof(Guid), typeof(string), typeof(bool) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Guid> GetFolderIdAsync(Guid subscriptionId, string path, bool createIfNotExist)
            {
                // This has the same three values and type list as GetFolderContentAsync; it
                // differs only in the name and in the result type.
                var arguments = new object[]{subscriptionId, path, createIfNotExist};
                // Guid is a value type, so Task<Guid> is a distinct generic type. A request
                // function that produced Task<object> or Task<string> would make this cast throw.
                return (Task<Guid>) requestBuilder.BuildRestResultFuncForMethod("GetFolderIdAsync", new Type[] { typeof(Guid), typeof(string), typeof(bool) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Guid> GetFolderIdFromParentAsync(Guid subscriptionId, Guid parentId, string path, bool createIfNotExist)
            {
                // Four slots in declaration order. For example, (s, p, "docs/2024", true) becomes
                // [s, p, "docs/2024", true boxed]. Because s and p are both Guids, swapping them
                // would go unnoticed by the type list.
                var arguments = new object[]{subscriptionId, parentId, path, createIfNotExist};
                // This is the only four-entry key beginning with two Guids followed by a string
                // and a bool.
                return (Task<Guid>) requestBuilder.BuildRestResultFuncForMethod("GetFolderIdFromParentAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(string), typeof(bool) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Ralrevio.FileCloud.XchangeObjects.Models.FolderContent> GetFolderContentByIdAsync(Guid subscriptionId, Guid id)
            {
                // The folder is addressed by id here rather than by path, so the array holds two
                // Guids and no flag.
                var arguments = new object[]{subscriptionId, id};
                // The result type is the same FolderContent as in GetFolderContentAsync, so
                // callers can handle both lookups with the same code.
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.FolderContent>) requestBuilder.BuildRestResultFuncForMethod("GetFolderContentByIdAsync", new Type[] { typeof(Guid), typeof(Guid) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<bool> CheckIfFolderContainsAnyFilesAsync(Guid subscriptionId, Guid id, bool recursive)
            {
                // recursive is forwarded as given; whether subfolders are considered is decided by
                // the request's receiver, not here.
                var arguments = new object[]{subscriptionId, id, recursive};
                // Task<bool> is a value-type result. Casting to Task<Boolean> requires the request
                // function to produce exactly that type, not a nullable or object task.
                return (Task<bool>) requestBuilder.BuildRestResultFuncForMethod("CheckIfFolderContainsAnyFilesAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(bool) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task BulkRenameFoldersAsync(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.BulkRenameFolders payload)
            {
                // BulkRenameFoldersAsync and BatchRenameFoldersAsync take the same ids but
                // different payload types.
                var arguments = new object[]{subscriptionId, id, payload};
                // The third type, BulkRenameFolders, keeps this key distinct from
                // BatchRenameFoldersAsync even apart from the name.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("BulkRenameFoldersAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.BulkRenameFolders) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task BatchRenameFoldersAsync(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.BatchRenameFolders payload)
            {
                var arguments = new object[]{subscriptionId, id, payload};
                // The body type is BatchRenameFolders. BatchRenameFoldersPrevalidateAsync below
                // takes the prevalidate payload instead, and returns a result where this member
                // returns none.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("BatchRenameFoldersAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.BatchRenameFolders) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Ralrevio.FileCloud.XchangeObjects.Models.BatchRenameFoldersPrevalidate.BatchRenameFoldersPrevalidateResponse> BatchRenameFoldersPrevalidateAsync(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.BatchRenameFoldersPrevalidate payload)
            {
                // The prevalidate payload goes in slot 2. It is a different type from the
                // BatchRenameFolders payload, though the ids in slots 0 and 1 are the same.
                var arguments = new object[]{subscriptionId, id, payload};
                // The response type is nested inside the payload type
                // BatchRenameFoldersPrevalidate, so the cast must use the nested path in full to
                // name the same type the interface declares.
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.BatchRenameFoldersPrevalidate.BatchRenameFoldersPrevalidateResponse>) requestBuilder.BuildRestResultFuncForMethod("BatchRenameFoldersPrevalidateAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.BatchRenameFoldersPrevalidate) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task MoveRenameFolderAsync(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.MoveRenameFolder payload)
            {
                // The single MoveRenameFolder payload carries both move and rename data for the
                // folder named by id.
                var arguments = new object[]{subscriptionId, id, payload};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("MoveRenameFolderAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.MoveRenameFolder) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Ralrevio.FileCloud.XchangeObjects.Models.FolderContentWithThumbnails> GetFolderContentWithThumbnailsAsync(Guid subscriptionId, Guid id)
            {
                // Same two-Guid shape as GetFolderContentByIdAsync; the name literal and the
                // result type tell the two apart.
                var arguments = new object[]{subscriptionId, id};
                // The result type FolderContentWithThumbnails is not the same as FolderContent, so
                // the two cannot be cast into each other.
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.FolderContentWithThumbnails>) requestBuilder.BuildRestResultFuncForMethod("GetFolderContentWithThumbnailsAsync", new Type[] { typeof(Guid), typeof(Guid) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.DeletedDocumentHeader>> GetRecycleBinAsync(Guid subscriptionId)
            {
                // A single boxed Guid; recycle-bin entries are looked up for this subscription
                // only.
                var arguments = new object[]{subscriptionId};
                // The result is a sequence of DeletedDocumentHeader entries; an empty bin yields
                // whatever empty sequence deserialization produced, not null from this class.
                return (Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.DeletedDocumentHeader>>) requestBuilder.BuildRestResultFuncForMethod("GetRecycleBinAsync", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task EmptyRecycleBinAsync(Guid subscriptionId)
            {
                // Same single-Guid key shape as GetRecycleBinAsync, but the result is cast to the
                // non-generic Task.
                var arguments = new object[]{subscriptionId};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("EmptyRecycleBinAsync", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task EnqueueZipCreationRequest(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.FolderCompressorData compressorData)
            {
                // compressorData goes in slot 2 for the folder named by id.
                var arguments = new object[]{subscriptionId, id, compressorData};
                // The result is a plain Task. Completing it signals only that the request
                // finished, not that any archive exists yet.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("EnqueueZipCreationRequest", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.FolderCompressorData) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Ralrevio.FileCloud.XchangeObjects.Models.FolderContent> CreateMultipleFolders(Guid subscriptionId, Ralrevio.FileCloud.XchangeObjects.Models.MultipleFolders multipleFolders)
            {
                // The MultipleFolders payload describes every folder to create. It occupies one
                // slot, however many folders it lists.
                var arguments = new object[]{subscriptionId, multipleFolders};
                // The result is the same FolderContent type that the folder-listing members
                // return.
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.FolderContent>) requestBuilder.BuildRestResultFuncForMethod("CreateMultipleFolders", new Type[] { typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.MultipleFolders) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task SetDocumentRights(Guid subscriptionId, Guid documentId, Ralrevio.FileCloud.XchangeObjects.Models.UserRights userDocumentRights)
            {
                // This is the first of two SetDocumentRights overloads. The arrays differ only in
                // the runtime type of the third value.
                var arguments = new object[]{subscriptionId, documentId, userDocumentRights};
                // Both overloads share the name literal and the first two types, so the third
                // entry, UserRights here, is the only part of the key that picks this request.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("SetDocumentRights", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.UserRights) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task SetDocumentRights(Guid subscriptionId, Guid documentId, Ralrevio.FileCloud.XchangeObjects.Models.DocumentRightsInvitation invitation)
            {
                // The invitation takes slot 2 in place of a UserRights object. This overload is
                // chosen at compile time from the static type of the third argument.
                var arguments = new object[]{subscriptionId, documentId, invitation};
                // DocumentRightsInvitation in the third position is what resolves this overload
                // instead of the UserRights one.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("SetDocumentRights", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.DocumentRightsInvitation) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task RemoveDocumentRights(Guid subscriptionId, Guid documentId, long userId)
            {
                // userId is a long here. The string overload below takes an email in the same
                // slot.
                var arguments = new object[]{subscriptionId, documentId, userId};
                // typeof(long) versus typeof(string) in the last position is the only difference
                // between the two RemoveDocumentRights keys.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("RemoveDocumentRights", new Type[] { typeof(Guid), typeof(Guid), typeof(long) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task RemoveDocumentRights(Guid subscriptionId, Guid documentId, string userEmail)
            {
                // A string argument selects this overload at compile time; a null literal would
                // need a cast to pick it.
                var arguments = new object[]{subscriptionId, documentId, userEmail};
                // This key ends in typeof(string); the email value and a null both travel as the
                // same reference slot.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("RemoveDocumentRights", new Type[] { typeof(Guid), typeof(Guid), typeof(string) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Ralrevio.FileCloud.XchangeObjects.Models.DocumentRights> GetUserRightsForDocument(Guid subscriptionId, Guid documentId)
            {
                // documentId in slot 1 names the document whose rights are read, for the current
                // caller as the name states.
                var arguments = new object[]{subscriptionId, documentId};
                // The result is a single DocumentRights. GetAllUsersDocumentRights below returns a
                // sequence of the same type.
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.DocumentRights>) requestBuilder.BuildRestResultFuncForMethod("GetUserRightsForDocument", new Type[] { typeof(Guid), typeof(Guid) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.DocumentRights>> GetAllUsersDocumentRights(Guid subscriptionId)
            {
                // Only the subscription id is sent, so the result covers the whole subscription
                // rather than one document.
                var arguments = new object[]{subscriptionId};
                // Same single-Guid key shape as several other members; the name literal keeps it
                // apart.
                return (Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.DocumentRights>>) requestBuilder.BuildRestResultFuncForMethod("GetAllUsersDocumentRights", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.UserRights>> GetAllUsersWithRightsForDocument(Guid subscriptionId, Guid documentId)
            {
                // Two Guids again, subscription first; swapping them would not be caught.
                var arguments = new object[]{subscriptionId, documentId};
                // The element type here is UserRights, the same type used as a payload by the
                // first SetDocumentRights overload.
                return (Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.UserRights>>) requestBuilder.BuildRestResultFuncForMethod("GetAllUsersWithRightsForDocument", new Type[] { typeof(Guid), typeof(Guid) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Ralrevio.FileCloud.XchangeObjects.Models.User> GetCurrentUserInfo()
            {
                // Empty array and empty type list, as in GetSubcriptionsAsync; no subscription id
                // is involved.
                var arguments = new object[]{};
                // The result is cast to Task<User>, which carries whatever user data the response
                // yields.
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.User>) requestBuilder.BuildRestResultFuncForMethod("GetCurrentUserInfo", new Type[] { })(Client, arguments);
            }

            /// <inheritdoc />
            public Task DeleteCurrentUser()
            {
                // This is also parameterless. Its key differs from GetCurrentUserInfo's only in
                // the name literal.
                var arguments = new object[]{};
                // A plain Task: the caller learns only that the request completed.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("DeleteCurrentUser", new Type[] { })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Guid> CreateVersionAsync(Guid subscriptionId, Ralrevio.FileCloud.XchangeObjects.Models.CreateVersion payload)
            {
                // The CreateVersion payload goes in slot 1, after the subscription id.
                var arguments = new object[]{subscriptionId, payload};
                // The result is Task<Guid>, a value-type task; the cast requires exactly that
                // type.
                return (Task<Guid>) requestBuilder.BuildRestResultFuncForMethod("CreateVersionAsync", new Type[] { typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.CreateVersion) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<System.IO.Stream> CreateVersionV2Async(Guid subscriptionId, Ralrevio.FileCloud.XchangeObjects.Models.CreateVersion payload)
            {
                // CreateVersionV2Async takes the same arguments as CreateVersionAsync but has its
                // own name key.
                var arguments = new object[]{subscriptionId, payload};
                // The result is a Stream rather than a Guid. The caller receives the stream and
                // should dispose it once it has been read.
                return (Task<System.IO.Stream>) requestBuilder.BuildRestResultFuncForMethod("CreateVersionV2Async", new Type[] { typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.CreateVersion) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<Ralrevio.FileCloud.XchangeObjects.Models.Version> GetVersionAsync(Guid subscriptionId, Guid versionId)
            {
                // versionId in slot 1 identifies the version within the subscription in slot 0.
                var arguments = new object[]{subscriptionId, versionId};
                // The result is a single Version; GetAllVersionsAsync below returns a sequence of
                // the same type.
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.Version>) requestBuilder.BuildRestResultFuncForMethod("GetVersionAsync", new Type[] { typeof(Guid), typeof(Guid) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.Version>> GetAllVersionsAsync(Guid subscriptionId)
            {
                // Only the subscription id is sent, so every version in it is in scope.
                var arguments = new object[]{subscriptionId};
                // The declared result is IEnumerable<Version>; callers should not assume a
                // concrete list type.
                return (Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.Version>>) requestBuilder.BuildRestResultFuncForMethod("GetAllVersionsAsync", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task RestoreVersionAsync(Guid subscriptionId, Guid versionId, bool isDesktop, string desktopFolderName)
            {
                // Four slots: subscriptionId, versionId, isDesktop, desktopFolderName. For
                // example, (s, v, false, null) becomes [s, v, false boxed, null], and a null
                // folder name is forwarded unchanged.
                var arguments = new object[]{subscriptionId, versionId, isDesktop, desktopFolderName};
                // The bool and string entries at the end make this key distinct from
                // RestoreVersionV2Async's, whose third entry is a Stream.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("RestoreVersionAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(bool), typeof(string) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task RestoreVersionV2Async(Guid subscriptionId, Guid versionId, System.IO.Stream versionDocuments)
            {
                // The Stream is placed in the array as the same reference the caller passed. It is
                // not read, rewound or disposed here, so the caller keeps it open until the
                // returned task completes.
                var arguments = new object[]{subscriptionId, versionId, versionDocuments};
                // typeof(System.IO.Stream) in the third position must match the interface's
                // declared parameter type exactly, not the runtime type of the stream passed in.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("RestoreVersionV2Async", new Type[] { typeof(Guid), typeof(Guid), typeof(System.IO.Stream) })(Client, arguments);
            }

            /// <inheritdoc />
            public Task TransferSubscription(Guid subscriptionId, string inviterEmail, string newUserEmail)
            {
                // inviterEmail and newUserEmail are both strings, so only their order keeps the
                // inviter and the new user apart.
                var arguments = new object[]{subscriptionId, inviterEmail, newUserEmail};
                // The key (Guid, string, string) is shared by no other member.
                return (Task) requestBuilder.BuildRestResultFuncForMethod("TransferSubscription", new Type[] { typeof(Guid), typeof(string), typeof(string) })(Client, arguments);
            }
            /// <summary>
            /// Explicit implementation: calls made through an IApiService reference run this body,
            /// not the public GetSubcriptionsAsync above. Both bodies build the same key, so any
            /// edit to one must be made to the other to keep the two entry points sending the same
            /// request.
            /// </summary>
            Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.Subscription>> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetSubcriptionsAsync()
            {
                var arguments = new object[]{};
                return (Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.Subscription>>) requestBuilder.BuildRestResultFuncForMethod("GetSubcriptionsAsync", new Type[] { })(Client, arguments);
            }

            /// <summary>
            /// The interface-path copy of GetSubcriptionAsync, with the same single-Guid key and
            /// cast.
            /// </summary>
            Task<Ralrevio.FileCloud.XchangeObjects.Models.Subscription> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetSubcriptionAsync(Guid subscriptionId)
            {
                var arguments = new object[]{subscriptionId};
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.Subscription>) requestBuilder.BuildRestResultFuncForMethod("GetSubcriptionAsync", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <summary>
            /// Same arguments, order and key as the public UpdateSubcriptionAsync.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.UpdateSubcriptionAsync(Guid subscriptionId, Ralrevio.FileCloud.XchangeObjects.Models.UpdateSubscription subscription)
            {
                var arguments = new object[]{subscriptionId, subscription};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("UpdateSubcriptionAsync", new Type[] { typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.UpdateSubscription) })(Client, arguments);
            }

            /// <summary>
            /// This is the interface-path delete. Its key, like the public one, is told apart from
            /// the hard delete only by its name.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.DeleteSubcriptionAsync(Guid subscriptionId)
            {
                var arguments = new object[]{subscriptionId};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("DeleteSubcriptionAsync", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <summary>
            /// The interface-path hard delete; keep its literal in step with the public copy.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.HardDeleteSubcriptionAsync(Guid subscriptionId)
            {
                var arguments = new object[]{subscriptionId};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("HardDeleteSubcriptionAsync", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <summary>
            /// As in the public copy, userRole takes slot 1 unchecked.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.SetUserRoleInSubscription(Guid subscriptionId, Ralrevio.FileCloud.XchangeObjects.Models.SetUserRole userRole)
            {
                var arguments = new object[]{subscriptionId, userRole};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("SetUserRoleInSubscription", new Type[] { typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.SetUserRole) })(Client, arguments);
            }

            /// <summary>
            /// The interface-path copy keeps the name without the Async suffix.
            /// </summary>
            Task<Ralrevio.FileCloud.XchangeObjects.Models.GetRole> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetCurrentUserRole(Guid subscriptionId)
            {
                var arguments = new object[]{subscriptionId};
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.GetRole>) requestBuilder.BuildRestResultFuncForMethod("GetCurrentUserRole", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <summary>
            /// Five slots with long in position 1, matching the public ById body.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.RemoveUserFromSubscriptionById(Guid subscriptionId, long userId, string contactEmail, string contactPhone, bool doNotSendInfoEmail)
            {
                var arguments = new object[]{subscriptionId, userId, contactEmail, contactPhone, doNotSendInfoEmail};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("RemoveUserFromSubscriptionById", new Type[] { typeof(Guid), typeof(long), typeof(string), typeof(string), typeof(bool) })(Client, arguments);
            }

            /// <summary>
            /// Five slots with a string email in position 1, matching the public ByEmail body.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.RemoveUserFromSubscriptionByEmail(Guid subscriptionId, string email, string contactEmail, string contactPhone, bool doNotSendInfoEmail)
            {
                var arguments = new object[]{subscriptionId, email, contactEmail, contactPhone, doNotSendInfoEmail};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("RemoveUserFromSubscriptionByEmail", new Type[] { typeof(Guid), typeof(string), typeof(string), typeof(string), typeof(bool) })(Client, arguments);
            }

            /// <summary>
            /// Same type list as RemoveUserFromSubscriptionByEmail; the name literal decides the
            /// request.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.DeleteSubscriptionInvitation(Guid subscriptionId, string email, string contactEmail, string contactPhone, bool doNotSendInfoEmail)
            {
                var arguments = new object[]{subscriptionId, email, contactEmail, contactPhone, doNotSendInfoEmail};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("DeleteSubscriptionInvitation", new Type[] { typeof(Guid), typeof(string), typeof(string), typeof(string), typeof(bool) })(Client, arguments);
            }

            /// <summary>
            /// The interface-path copy of the subscription user listing.
            /// </summary>
            Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.GetSubscriptionRole>> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetAllSubscriptionUsers(Guid subscriptionId)
            {
                var arguments = new object[]{subscriptionId};
                return (Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.GetSubscriptionRole>>) requestBuilder.BuildRestResultFuncForMethod("GetAllSubscriptionUsers", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <summary>
            /// Two string slots, the only member of this kind whose arguments start without a Guid.
            /// </summary>
            Task<Ralrevio.FileCloud.XchangeObjects.Models.SubscriptionWithFolder> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.CreateSubscriptionWithFolder(string subscriptionName, string folderName)
            {
                var arguments = new object[]{subscriptionName, folderName};
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.SubscriptionWithFolder>) requestBuilder.BuildRestResultFuncForMethod("CreateSubscriptionWithFolder", new Type[] { typeof(string), typeof(string) })(Client, arguments);
            }

            /// <summary>
            /// The cast names XchangeObjects.DocumentSharedAccessSignature, as in the public copy.
            /// </summary>
            Task<Ralrevio.FileCloud.XchangeObjects.DocumentSharedAccessSignature> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.CreateDocumentAsync(Guid subscriptionId, Ralrevio.FileCloud.XchangeObjects.Models.CreateDocument document)
            {
                var arguments = new object[]{subscriptionId, document};
                return (Task<Ralrevio.FileCloud.XchangeObjects.DocumentSharedAccessSignature>) requestBuilder.BuildRestResultFuncForMethod("CreateDocumentAsync", new Type[] { typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.CreateDocument) })(Client, arguments);
            }

            /// <summary>
            /// The batch document creation; its key differs from the single-document one by name
            /// and body type.
            /// </summary>
            Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.DocumentSharedAccessSignatureWithAttachmentId>> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.CreateDocumentsAsync(Guid subscriptionId, Ralrevio.FileCloud.XchangeObjects.Models.CreateMultipleDocumentsWithAttachmentId documents)
            {
                var arguments = new object[]{subscriptionId, documents};
                return (Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.DocumentSharedAccessSignatureWithAttachmentId>>) requestBuilder.BuildRestResultFuncForMethod("CreateDocumentsAsync", new Type[] { typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.CreateMultipleDocumentsWithAttachmentId) })(Client, arguments);
            }

            /// <summary>
            /// Two Guids in fixed order: subscription, then document.
            /// </summary>
            Task<Ralrevio.FileCloud.XchangeObjects.Models.Document> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetDocumentAsync(Guid subscriptionId, Guid documentId)
            {
                var arguments = new object[]{subscriptionId, documentId};
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.Document>) requestBuilder.BuildRestResultFuncForMethod("GetDocumentAsync", new Type[] { typeof(Guid), typeof(Guid) })(Client, arguments);
            }

            /// <summary>
            /// The status update in three slots; the body type is UpdateDocumentStatus.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.UpdateDocumentStatusAsync(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.UpdateDocumentStatus document)
            {
                var arguments = new object[]{subscriptionId, id, document};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("UpdateDocumentStatusAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.UpdateDocumentStatus) })(Client, arguments);
            }

            /// <summary>
            /// The metadata update in three slots; the body type is UpdateDocumentMetaData.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.UpdateDocumentMetaDataAsync(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.UpdateDocumentMetaData document)
            {
                var arguments = new object[]{subscriptionId, id, document};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("UpdateDocumentMetaDataAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.UpdateDocumentMetaData) })(Client, arguments);
            }

            /// <summary>
            /// The interface-path move, with the same key as the public MoveDocument.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.MoveDocument(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.MoveDocument moveDocument)
            {
                var arguments = new object[]{subscriptionId, id, moveDocument};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("MoveDocument", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.MoveDocument) })(Client, arguments);
            }

            /// <summary>
            /// The interface-path rename, with the same key as the public RenameDocument.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.RenameDocument(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.RenameDocument renameDocument)
            {
                var arguments = new object[]{subscriptionId, id, renameDocument};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("RenameDocument", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.RenameDocument) })(Client, arguments);
            }

            /// <summary>
            /// recursive is boxed in slot 2; the key is shared with the hard delete apart from the
            /// name.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.DeleteDocumentAsync(Guid subscriptionId, Guid id, bool recursive)
            {
                var arguments = new object[]{subscriptionId, id, recursive};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("DeleteDocumentAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(bool) })(Client, arguments);
            }

            /// <summary>
            /// Same arguments as DeleteDocumentAsync; the literal HardDeleteDocumentAsync selects
            /// this request.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.HardDeleteDocumentAsync(Guid subscriptionId, Guid id, bool recursive)
            {
                var arguments = new object[]{subscriptionId, id, recursive};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("HardDeleteDocumentAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(bool) })(Client, arguments);
            }

            /// <summary>
            /// The cast names the closed FolderContentItemWithThumbnail&lt;object&gt; type, as the
            /// public copy does.
            /// </summary>
            Task<Ralrevio.FileCloud.XchangeObjects.Models.Item.FolderContentItemWithThumbnail<object>> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetDocumentWithThumbnailAsync(Guid subscriptionId, Guid id)
            {
                var arguments = new object[]{subscriptionId, id};
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.Item.FolderContentItemWithThumbnail<object>>) requestBuilder.BuildRestResultFuncForMethod("GetDocumentWithThumbnailAsync", new Type[] { typeof(Guid), typeof(Guid) })(Client, arguments);
            }

            /// <summary>
            /// userId arrives already widened to long and is boxed as such.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.DeleteAllDocumentsForUserAsync(Guid subscriptionId, long userId)
            {
                var arguments = new object[]{subscriptionId, userId};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("DeleteAllDocumentsForUserAsync", new Type[] { typeof(Guid), typeof(long) })(Client, arguments);
            }

            /// <summary>
            /// The copy of an existing item returns CopiedDocument.
            /// </summary>
            Task<Ralrevio.FileCloud.XchangeObjects.Models.CopiedDocument> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.CopyDocument(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.CopyDocument payload)
            {
                var arguments = new object[]{subscriptionId, id, payload};
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.CopiedDocument>) requestBuilder.BuildRestResultFuncForMethod("CopyDocument", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.CopyDocument) })(Client, arguments);
            }

            /// <summary>
            /// The two-slot copy from a payload that carries the source.
            /// </summary>
            Task<Ralrevio.FileCloud.XchangeObjects.Models.CopiedDocument> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.CopyDocumentFromUri(Guid subscriptionId, Ralrevio.FileCloud.XchangeObjects.Models.CopyDocumentFromUri payload)
            {
                var arguments = new object[]{subscriptionId, payload};
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.CopiedDocument>) requestBuilder.BuildRestResultFuncForMethod("CopyDocumentFromUri", new Type[] { typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.CopyDocumentFromUri) })(Client, arguments);
            }

            /// <summary>
            /// The DocumentTtl payload in slot 2, as in the public copy.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.CreateDocumentExpiration(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.DocumentTtl payload)
            {
                var arguments = new object[]{subscriptionId, id, payload};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("CreateDocumentExpiration", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.DocumentTtl) })(Client, arguments);
            }

            /// <summary>
            /// Two Guids and no payload, as in the public copy.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.DeleteDocumentExpiration(Guid subscriptionId, Guid id)
            {
                var arguments = new object[]{subscriptionId, id};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("DeleteDocumentExpiration", new Type[] { typeof(Guid), typeof(Guid) })(Client, arguments);
            }

            /// <summary>
            /// path and createIfNotExist are forwarded unchanged.
            /// </summary>
            Task<Ralrevio.FileCloud.XchangeObjects.Models.FolderContent> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetFolderContentAsync(Guid subscriptionId, string path, bool createIfNotExist)
            {
                var arguments = new object[]{subscriptionId, path, createIfNotExist};
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.FolderContent>) requestBuilder.BuildRestResultFuncForMethod("GetFolderContentAsync", new Type[] { typeof(Guid), typeof(string), typeof(bool) })(Client, arguments);
            }

            /// <summary>
            /// Same type list as GetFolderContentAsync; only the name and the Guid result differ.
            /// </summary>
            Task<Guid> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetFolderIdAsync(Guid subscriptionId, string path, bool createIfNotExist)
            {
                var arguments = new object[]{subscriptionId, path, createIfNotExist};
                return (Task<Guid>) requestBuilder.BuildRestResultFuncForMethod("GetFolderIdAsync", new Type[] { typeof(Guid), typeof(string), typeof(bool) })(Client, arguments);
            }

            /// <summary>
            /// Four slots; parentId sits between subscriptionId and path.
            /// </summary>
            Task<Guid> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetFolderIdFromParentAsync(Guid subscriptionId, Guid parentId, string path, bool createIfNotExist)
            {
                var arguments = new object[]{subscriptionId, parentId, path, createIfNotExist};
                return (Task<Guid>) requestBuilder.BuildRestResultFuncForMethod("GetFolderIdFromParentAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(string), typeof(bool) })(Client, arguments);
            }

            /// <summary>
            /// Addressed by id, so the array holds two Guids.
            /// </summary>
            Task<Ralrevio.FileCloud.XchangeObjects.Models.FolderContent> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetFolderContentByIdAsync(Guid subscriptionId, Guid id)
            {
                var arguments = new object[]{subscriptionId, id};
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.FolderContent>) requestBuilder.BuildRestResultFuncForMethod("GetFolderContentByIdAsync", new Type[] { typeof(Guid), typeof(Guid) })(Client, arguments);
            }

            /// <summary>
            /// The bool result task must be exactly Task&lt;bool&gt; for the cast to succeed.
            /// </summary>
            Task<bool> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.CheckIfFolderContainsAnyFilesAsync(Guid subscriptionId, Guid id, bool recursive)
            {
                var arguments = new object[]{subscriptionId, id, recursive};
                return (Task<bool>) requestBuilder.BuildRestResultFuncForMethod("CheckIfFolderContainsAnyFilesAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(bool) })(Client, arguments);
            }

            /// <summary>
            /// The BulkRenameFolders payload in slot 2.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.BulkRenameFoldersAsync(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.BulkRenameFolders payload)
            {
                var arguments = new object[]{subscriptionId, id, payload};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("BulkRenameFoldersAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.BulkRenameFolders) })(Client, arguments);
            }

            /// <summary>
            /// The BatchRenameFolders payload in slot 2.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.BatchRenameFoldersAsync(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.BatchRenameFolders payload)
            {
                var arguments = new object[]{subscriptionId, id, payload};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("BatchRenameFoldersAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.BatchRenameFolders) })(Client, arguments);
            }

            /// <summary>
            /// The nested response type is named in full in the cast.
            /// </summary>
            Task<Ralrevio.FileCloud.XchangeObjects.Models.BatchRenameFoldersPrevalidate.BatchRenameFoldersPrevalidateResponse> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.BatchRenameFoldersPrevalidateAsync(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.BatchRenameFoldersPrevalidate payload)
            {
                var arguments = new object[]{subscriptionId, id, payload};
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.BatchRenameFoldersPrevalidate.BatchRenameFoldersPrevalidateResponse>) requestBuilder.BuildRestResultFuncForMethod("BatchRenameFoldersPrevalidateAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.BatchRenameFoldersPrevalidate) })(Client, arguments);
            }

            /// <summary>
            /// A single combined move-and-rename payload in slot 2.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.MoveRenameFolderAsync(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.MoveRenameFolder payload)
            {
                var arguments = new object[]{subscriptionId, id, payload};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("MoveRenameFolderAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.MoveRenameFolder) })(Client, arguments);
            }

            /// <summary>
            /// The thumbnail listing; its result type differs from plain FolderContent.
            /// </summary>
            Task<Ralrevio.FileCloud.XchangeObjects.Models.FolderContentWithThumbnails> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetFolderContentWithThumbnailsAsync(Guid subscriptionId, Guid id)
            {
                var arguments = new object[]{subscriptionId, id};
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.FolderContentWithThumbnails>) requestBuilder.BuildRestResultFuncForMethod("GetFolderContentWithThumbnailsAsync", new Type[] { typeof(Guid), typeof(Guid) })(Client, arguments);
            }

            /// <summary>
            /// Recycle-bin headers for one subscription.
            /// </summary>
            Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.DeletedDocumentHeader>> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetRecycleBinAsync(Guid subscriptionId)
            {
                var arguments = new object[]{subscriptionId};
                return (Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.DeletedDocumentHeader>>) requestBuilder.BuildRestResultFuncForMethod("GetRecycleBinAsync", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <summary>
            /// Same single-Guid key shape as the recycle-bin listing, cast to a plain Task.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.EmptyRecycleBinAsync(Guid subscriptionId)
            {
                var arguments = new object[]{subscriptionId};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("EmptyRecycleBinAsync", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <summary>
            /// compressorData in slot 2; only completion is reported back.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.EnqueueZipCreationRequest(Guid subscriptionId, Guid id, Ralrevio.FileCloud.XchangeObjects.Models.FolderCompressorData compressorData)
            {
                var arguments = new object[]{subscriptionId, id, compressorData};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("EnqueueZipCreationRequest", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.FolderCompressorData) })(Client, arguments);
            }

            /// <summary>
            /// One MultipleFolders payload in slot 1, returning FolderContent.
            /// </summary>
            Task<Ralrevio.FileCloud.XchangeObjects.Models.FolderContent> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.CreateMultipleFolders(Guid subscriptionId, Ralrevio.FileCloud.XchangeObjects.Models.MultipleFolders multipleFolders)
            {
                var arguments = new object[]{subscriptionId, multipleFolders};
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.FolderContent>) requestBuilder.BuildRestResultFuncForMethod("CreateMultipleFolders", new Type[] { typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.MultipleFolders) })(Client, arguments);
            }

            /// <summary>
            /// The UserRights overload. Its third type must stay UserRights for it to resolve apart
            /// from the invitation overload.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.SetDocumentRights(Guid subscriptionId, Guid documentId, Ralrevio.FileCloud.XchangeObjects.Models.UserRights userDocumentRights)
            {
                var arguments = new object[]{subscriptionId, documentId, userDocumentRights};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("SetDocumentRights", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.UserRights) })(Client, arguments);
            }

            /// <summary>
            /// The DocumentRightsInvitation overload. It shares the name literal with the
            /// UserRights overload and is told apart by its third type.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.SetDocumentRights(Guid subscriptionId, Guid documentId, Ralrevio.FileCloud.XchangeObjects.Models.DocumentRightsInvitation invitation)
            {
                var arguments = new object[]{subscriptionId, documentId, invitation};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("SetDocumentRights", new Type[] { typeof(Guid), typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.DocumentRightsInvitation) })(Client, arguments);
            }

            /// <summary>
            /// The long overload of RemoveDocumentRights; typeof(long) ends its key.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.RemoveDocumentRights(Guid subscriptionId, Guid documentId, long userId)
            {
                var arguments = new object[]{subscriptionId, documentId, userId};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("RemoveDocumentRights", new Type[] { typeof(Guid), typeof(Guid), typeof(long) })(Client, arguments);
            }

            /// <summary>
            /// The string overload of RemoveDocumentRights; typeof(string) ends its key.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.RemoveDocumentRights(Guid subscriptionId, Guid documentId, string userEmail)
            {
                var arguments = new object[]{subscriptionId, documentId, userEmail};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("RemoveDocumentRights", new Type[] { typeof(Guid), typeof(Guid), typeof(string) })(Client, arguments);
            }

            /// <summary>
            /// The rights for one document, two Guids in fixed order.
            /// </summary>
            Task<Ralrevio.FileCloud.XchangeObjects.Models.DocumentRights> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetUserRightsForDocument(Guid subscriptionId, Guid documentId)
            {
                var arguments = new object[]{subscriptionId, documentId};
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.DocumentRights>) requestBuilder.BuildRestResultFuncForMethod("GetUserRightsForDocument", new Type[] { typeof(Guid), typeof(Guid) })(Client, arguments);
            }

            /// <summary>
            /// Every user's document rights across the subscription.
            /// </summary>
            Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.DocumentRights>> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetAllUsersDocumentRights(Guid subscriptionId)
            {
                var arguments = new object[]{subscriptionId};
                return (Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.DocumentRights>>) requestBuilder.BuildRestResultFuncForMethod("GetAllUsersDocumentRights", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <summary>
            /// Users with rights on one document, cast to a sequence of UserRights.
            /// </summary>
            Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.UserRights>> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetAllUsersWithRightsForDocument(Guid subscriptionId, Guid documentId)
            {
                var arguments = new object[]{subscriptionId, documentId};
                return (Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.UserRights>>) requestBuilder.BuildRestResultFuncForMethod("GetAllUsersWithRightsForDocument", new Type[] { typeof(Guid), typeof(Guid) })(Client, arguments);
            }

            /// <summary>
            /// Parameterless, so both arrays are empty.
            /// </summary>
            Task<Ralrevio.FileCloud.XchangeObjects.Models.User> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetCurrentUserInfo()
            {
                var arguments = new object[]{};
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.User>) requestBuilder.BuildRestResultFuncForMethod("GetCurrentUserInfo", new Type[] { })(Client, arguments);
            }

            /// <summary>
            /// Parameterless. Only the name literal separates this key from GetCurrentUserInfo's.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.DeleteCurrentUser()
            {
                var arguments = new object[]{};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("DeleteCurrentUser", new Type[] { })(Client, arguments);
            }

            /// <summary>
            /// The CreateVersion payload, returning a Guid task.
            /// </summary>
            Task<Guid> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.CreateVersionAsync(Guid subscriptionId, Ralrevio.FileCloud.XchangeObjects.Models.CreateVersion payload)
            {
                var arguments = new object[]{subscriptionId, payload};
                return (Task<Guid>) requestBuilder.BuildRestResultFuncForMethod("CreateVersionAsync", new Type[] { typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.CreateVersion) })(Client, arguments);
            }

            /// <summary>
            /// The same payload as CreateVersionAsync, but it returns a Stream for the caller to
            /// dispose.
            /// </summary>
            Task<System.IO.Stream> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.CreateVersionV2Async(Guid subscriptionId, Ralrevio.FileCloud.XchangeObjects.Models.CreateVersion payload)
            {
                var arguments = new object[]{subscriptionId, payload};
                return (Task<System.IO.Stream>) requestBuilder.BuildRestResultFuncForMethod("CreateVersionV2Async", new Type[] { typeof(Guid), typeof(Ralrevio.FileCloud.XchangeObjects.Models.CreateVersion) })(Client, arguments);
            }

            /// <summary>
            /// Two Guids, subscription then version.
            /// </summary>
            Task<Ralrevio.FileCloud.XchangeObjects.Models.Version> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetVersionAsync(Guid subscriptionId, Guid versionId)
            {
                var arguments = new object[]{subscriptionId, versionId};
                return (Task<Ralrevio.FileCloud.XchangeObjects.Models.Version>) requestBuilder.BuildRestResultFuncForMethod("GetVersionAsync", new Type[] { typeof(Guid), typeof(Guid) })(Client, arguments);
            }

            /// <summary>
            /// All versions for the subscription.
            /// </summary>
            Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.Version>> global::Ralrevio.FileCloud.Client.Interfaces.IApiService.GetAllVersionsAsync(Guid subscriptionId)
            {
                var arguments = new object[]{subscriptionId};
                return (Task<IEnumerable<Ralrevio.FileCloud.XchangeObjects.Models.Version>>) requestBuilder.BuildRestResultFuncForMethod("GetAllVersionsAsync", new Type[] { typeof(Guid) })(Client, arguments);
            }

            /// <summary>
            /// Four slots; a null desktopFolderName is forwarded as null.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.RestoreVersionAsync(Guid subscriptionId, Guid versionId, bool isDesktop, string desktopFolderName)
            {
                var arguments = new object[]{subscriptionId, versionId, isDesktop, desktopFolderName};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("RestoreVersionAsync", new Type[] { typeof(Guid), typeof(Guid), typeof(bool), typeof(string) })(Client, arguments);
            }

            /// <summary>
            /// The Stream reference is passed through untouched; the caller keeps ownership of it.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.RestoreVersionV2Async(Guid subscriptionId, Guid versionId, System.IO.Stream versionDocuments)
            {
                var arguments = new object[]{subscriptionId, versionId, versionDocuments};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("RestoreVersionV2Async", new Type[] { typeof(Guid), typeof(Guid), typeof(System.IO.Stream) })(Client, arguments);
            }

            /// <summary>
            /// The inviter and new-user emails in that order, matching the public
            /// TransferSubscription.
            /// </summary>
            Task global::Ralrevio.FileCloud.Client.Interfaces.IApiService.TransferSubscription(Guid subscriptionId, string inviterEmail, string newUserEmail)
            {
                var arguments = new object[]{subscriptionId, inviterEmail, newUserEmail};
                return (Task) requestBuilder.BuildRestResultFuncForMethod("TransferSubscription", new Type[] { typeof(Guid), typeof(string), typeof(string) })(Client, arguments);
            }
        }
    }
}
