// Part 005's start: what a program does with the plain FileCloud API client. Run the stand-in first
// (dotnet run --project stubs/CloudApi, with Azurite on 127.0.0.1:10000), then:
//   dotnet run --project examples/FileCloudClient -- [cloud API address] [file to upload] [new owner's e-mail]
using System.IO.Compression;
using System.Text;
using Azure.Storage.Blobs;
using Newtonsoft.Json;
using Ralrevio.FileCloud.Client.Exceptions;
using Ralrevio.FileCloud.Client.Extensions;
using Ralrevio.FileCloud.Client.Options;
using Ralrevio.FileCloud.Client.Services;
using Ralrevio.FileCloud.XchangeObjects.Enums;
using Ralrevio.FileCloud.XchangeObjects.Models;

// Arguments are positional: the API address, a file whose bytes and name are uploaded, and the new
// owner's e-mail. Without a file, generated text stamped with the current time is uploaded, so
// each run sends different bytes.
var api = new Uri(args.Length > 0 ? args[0] : "http://127.0.0.1:5400");
byte[] content = args.Length > 1 ? File.ReadAllBytes(args[1]) : Encoding.UTF8.GetBytes($"Zmluva o dielo č. 2026/17, vytvorená {DateTime.Now:O}");
string fileName = args.Length > 1 ? Path.GetFileName(args[1]) : "zmluva-2026-17.txt";
string newOwner = args.Length > 2 ? args[2] : "accountant@example.test";
// Every client below is built with these options, so all calls go to one base address. Handler
// gives each client its own new HttpClientHandler.
var options = new RalrevioFileCloudClientOptions { BaseUrl = api.ToString() };
HttpMessageHandler Handler() => new HttpClientHandler();
void Show(string label, object? value) => Console.WriteLine($"[{label}] {JsonConvert.SerializeObject(value)}");
// Copies from the stream's current position to its end, so a stream that has already been read
// yields no bytes.
static async Task<byte[]> BytesAsync(Stream stream) { var copy = new MemoryStream(); await stream.CopyToAsync(copy); return copy.ToArray(); }

// Subscriptions: a new one with its first folder, renamed, a colleague's role, the members.
var subscriptions = new RalrevioSubscriptionClient(Handler(), options);
// The timestamp keeps subscription names distinct between runs. The result supplies the id, the
// name reused by the rename, and the first folder's id.
var created = await subscriptions.CreateSubscriptionWithFolder($"Projekt Beta {DateTime.Now:yyyyMMdd-HHmmss}", "Zmluvy");
Guid subscriptionId = created.Id;
Show("created", created);
await subscriptions.UpdateSubcriptionAsync(subscriptionId, new UpdateSubscription { CustomName = created.CustomName + " (zmluvy)" });
await subscriptions.SetUserRoleInSubscription(subscriptionId, new SetUserRole("external.lawyer@example.test", UserRole.Reader));
Show("my subscriptions", (await subscriptions.GetSubcriptionsAsync()).Select(s => new { s.CustomName, s.Role }));
Show("my role", await subscriptions.GetCurrentUserRole(subscriptionId));
Show("members", await subscriptions.GetAllSubscriptionUsers(subscriptionId));

// Documents and folders: upload, download, copy, copy from an address, several folders, ZIP, expiration.
var files = new RalrevioFileCloudClient(Handler(), options);
Guid contracts = created.FolderId;
Guid documentId = await files.UploadDocumentAsync(subscriptionId,
    new CreateDocument { Name = fileName, ParentId = contracts, MetaData = new { contractNumber = "2026/17" } }, new MemoryStream(content));
var (downloadedName, stream) = await files.DownloadDocumentAsync(subscriptionId, documentId);
// stream.Length is taken before the stream is read, and the downloaded bytes are compared with the
// uploaded ones.
Show("downloaded", new { downloadedName, bytes = stream.Length, same = (await BytesAsync(stream)).SequenceEqual(content) });
var folders = await files.CreateMultipleFoldersAsync<Dictionary<string, string>>(subscriptionId,
    new MultipleFolders { ParentId = contracts, Paths = ["Podpísané", "Koncepty/2026"], MetaData = new Dictionary<string, string> { ["owner"] = "právne" } });
Show("multiple folders", folders.Items.Select(i => new { i.Name, i.MetaData }));
// The copies below go into this folder. First throws if the response has no item with that name.
Guid signed = folders.Items.First(i => i.Name == "Podpísané").Id;
#pragma warning disable CS0618 // the deprecated bulk rename is still part of the client
await files.BulkRenameFoldersAsync(subscriptionId, contracts, new BulkRenameFolders { FolderNames = new Dictionary<string, string> { ["Koncepty"] = "Návrhy" } });
#pragma warning restore CS0618
// Creates two documents in one call without content. Each result pairs an attachment id with its
// new document id and blob URI.
var placeholders = await files.CreateDocumentsPlaceholdersAsync(subscriptionId, new CreateMultipleDocumentsWithAttachmentId
{
    Documents = [new() { AttachmentId = "mail-1/1", Name = "príloha-1.pdf", ParentId = contracts }, new() { AttachmentId = "mail-1/2", Name = "príloha-2.pdf", ParentId = contracts }],
});
Show("placeholders", placeholders.Select(p => new { p.AttachmentId, p.Id, blob = p.FileCloudDocument.FileCloudUri }));
var copied = await files.CopyDocument(subscriptionId, documentId, new CopyDocument { ParentId = signed, Name = "podpisaná " + fileName });
var source = await files.GetDocumentAsync(subscriptionId, documentId);
// The second copy is made from the source's blob URI with credential, not from the source's id.
var fromUri = await files.CopyDocumentFromUri(subscriptionId, new CopyDocumentFromUri { ParentId = signed, Uri = source.FileCloudDocument.FileCloudUriWithCredential });
// Lists the folder and marks the two entries whose ids match the copies.
Show("copies", (await files.GetFolderContentByIdAsync(subscriptionId, signed)).Items.Select(i => new { i.Id, i.Name, copy = i.Id == copied.Id || i.Id == fromUri.Id }));
await files.EnqueueZipCreationRequest(subscriptionId, contracts, new FolderCompressorData { ZipFileName = "zmluvy.zip" });
// The archive is looked up in the listing without a folder id right after the request is enqueued,
// and First throws if it is not there yet.
var zipItem = (await files.GetFolderContentAsync(subscriptionId)).Items.First(i => i.Name == "zmluvy.zip");
using (var zip = new ZipArchive(new MemoryStream(await BytesAsync((await files.DownloadDocumentAsync(subscriptionId, zipItem.Id)).fileContent))))
    Show("zip entries", zip.Entries.Select(e => new { e.FullName, e.Length }));
// Both copies get a one-second lifetime, and the second one's is removed again. After the 1.5 s
// wait only the copy from the URI is expected to be gone, which shows up as a FileCloudException
// with its status code, while the other copy is still read by id.
await files.CreateDocumentExpiration(subscriptionId, fromUri.Id, new DocumentTtl { Ttl = TimeSpan.FromSeconds(1) });
await files.CreateDocumentExpiration(subscriptionId, copied.Id, new DocumentTtl { Ttl = TimeSpan.FromSeconds(1) });
await files.DeleteDocumentExpiration(subscriptionId, copied.Id);
await Task.Delay(1500);
try { await files.GetDocumentAsync(subscriptionId, fromUri.Id); Show("expired copy", "still there"); }
catch (FileCloudException ex) { Show("expired copy", new { notFound = ex.IsNotFound(), ex.StatusCode }); }
Show("copy without expiration", (await files.GetDocumentAsync(subscriptionId, copied.Id)).Name);

// Rights, user, versions.
var rights = new RalrevioDocumentRightsClient(Handler(), options);
// The current user's id and e-mail are needed later for the owner rights and the transfer.
var me = await new RalrevioUserClient(Handler(), options).GetCurrentUserInfo();
Show("user", me);
// Rights are granted once through an e-mail invitation and once by user id, which makes the
// current user owner.
await rights.SetUserRightsForDocument(subscriptionId, documentId, new DocumentRightsInvitation { UserEmail = "external.lawyer@example.test", Rights = AccessRights.Reader });
await rights.SetUserRightsForDocument(subscriptionId, documentId, new UserRights { UserId = me.Id, Rights = AccessRights.Owner });
Show("rights on the contract", await rights.GetAllUserRightsForDocument(subscriptionId, documentId));
Show("my rights", await rights.GetUserRightsForDocument(subscriptionId, documentId));
var versions = new RalrevioVersionClient(Handler(), options);
// The version is taken of the contracts folder. The two listings around RestoreVersionAsync show
// that folder after the rename and the recursive delete, and again after the restore.
Guid versionId = await versions.CreateVersionAsync(subscriptionId, new CreateVersion { DocumentId = contracts });
await files.RenameDocument(subscriptionId, documentId, new RenameDocument(UpdateMetaDataMode.NoUpdate) { Name = "premenovaná " + fileName });
await files.DeleteDocumentAsync(subscriptionId, signed, recursive: true);
Show("before restore", (await files.GetFolderContentByIdAsync(subscriptionId, contracts)).Items.Select(i => i.Name));
await versions.RestoreVersionAsync(subscriptionId, versionId, isDesktop: false);
Show("after restore", (await files.GetFolderContentByIdAsync(subscriptionId, contracts)).Items.Select(i => i.Name));
Show("versions", await versions.GetAllVersionsAsync(subscriptionId));
// The V2 call returns a stream, which is read as text and shown as an untyped JSON object.
using (var manifest = new StreamReader(await versions.CreateVersionV2Async(subscriptionId, new CreateVersion { DocumentId = documentId })))
    Show("version v2", JsonConvert.DeserializeObject(await manifest.ReadToEndAsync()));

// Transfer the subscription to another user (administration).
await new RalrevioAdministrationClient(Handler(), options).TransferSubscription(subscriptionId, me.Email, newOwner);
Show("members after transfer", await subscriptions.GetAllSubscriptionUsers(subscriptionId));

// Blob upload/download straight with AzureFileCloudClient: placeholder, SAS upload, status, download.
var azure = new AzureFileCloudClient();
// The placeholder's FileCloudDocument carries the blob target. AzureFileCloudClient uploads to it
// directly, the API is then told the upload finished, and the blob's properties and content are
// read back through the URI with credential.
var placeholder = await files.CreateDocumentPlaceholderAsync(subscriptionId, new CreateDocument { Name = "priloha.txt", ParentId = contracts });
await azure.UploadDocumentAsync(placeholder.FileCloudDocument, new MemoryStream(Encoding.UTF8.GetBytes("príloha k zmluve")));
await files.SetDocumentAsUploadedAsync(subscriptionId, placeholder.Id);
var attachment = await files.GetDocumentAsync(subscriptionId, placeholder.Id);
var properties = (await new BlobClient(attachment.FileCloudDocument.FileCloudUriWithCredential).GetPropertiesAsync()).Value;
var downloaded = Encoding.UTF8.GetString(await BytesAsync(await azure.DownloadDocumentAsync(attachment.FileCloudDocument.FileCloudUriWithCredential)));
Show("blob", new { downloaded, properties.ContentDisposition, properties.Metadata });
