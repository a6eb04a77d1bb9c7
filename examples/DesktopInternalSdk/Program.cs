// Part 004's start: what a desktop program does with the cloud API client. Run the stand-in first
// (dotnet run --project stubs/CloudApi, with Azurite on 127.0.0.1:10000), then:
//   dotnet run --project examples/DesktopInternalSdk -- [cloud API address] [file to upload]
using System.Text;
using Newtonsoft.Json;
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;
using Ralrevio.Esw.DesktopInternal.Sdk.Models;
using Ralrevio.Esw.DesktopInternal.Sdk.Options;
using Ralrevio.Esw.DesktopInternal.Sdk.Services;

// With no arguments the example calls the default local address and uploads a generated text; the
// first argument replaces the API address, the second names a file to upload.
var api = new Uri(args.Length > 0 ? args[0] : "http://127.0.0.1:5400");
// A given file is read whole into memory; otherwise the text carries the current time, so each run
// uploads different bytes.
byte[] content = args.Length > 1 ? File.ReadAllBytes(args[1]) : Encoding.UTF8.GetBytes($"Faktúra FA2026001, vytvorená {DateTime.Now:O}");
string fileName = args.Length > 1 ? Path.GetFileName(args[1]) : "faktura-FA2026001.txt";
var options = new RalrevioFileCloudClientOptions { BaseUrl = api.ToString() };
// Each client below gets its own new handler rather than a shared one.
HttpMessageHandler Handler() => new HttpClientHandler();
string root = $"Doklady {DateTime.Now:yyyy-MM-dd HH.mm.ss}"; // a folder of this run's own, so that the example can run again
// Prints a label and the value as JSON; a null value prints as null.
void Show(string label, object? value) => Console.WriteLine($"[{label}] {JsonConvert.SerializeObject(value)}");

// Companies of the signed-in user with the registration id (IČO).
var companies = await new RalrevioCompanyClient(Handler(), options).GetCompaniesAsync(WebApplicationType.DigitalOffice, "12345678");
Show("companies", companies);
// First throws when the user has no company with that registration id, which stops the example
// here.
long companyId = companies.First().Id;

// Current user.
var user = await new RalrevioUserClient(Handler(), options).GetCurrentUserInfo();
Show("user", user);

// Subscription and user roles.
var subscriptions = new RalrevioSubscriptionClient(Handler(), options);
await subscriptions.UpdateSubcriptionAsync(companyId, new UpdateSubscription { CustomName = "Alfa Trade – doklady" });
await subscriptions.SetUserRoleInSubscription(companyId, new SetUserRole("accountant@example.test", UserRole.Writer));
await subscriptions.SetUserRoleInSubscription(companyId, new SetUserRole("new.colleague@example.test", UserRole.Reader));
Show("subscription", await subscriptions.GetSubcriptionAsync(companyId));
Show("my role", await subscriptions.GetCurrentUserRole(companyId));
Show("users", await subscriptions.GetAllSubscriptionUsers(companyId));

// Document store: upload (placeholder, blob PUT by SAS, status), download, move, rename, delete.
var files = new RalrevioFileCloudClient(Handler(), options);
// With createIfNotExist both folders are made on first use under this run's root folder.
Guid inbox = await files.GetFolderIdAsync(companyId, $"{root}/Prijaté", createIfNotExist: true);
Guid archive = await files.GetFolderIdAsync(companyId, $"{root}/Archív", createIfNotExist: true);
// Uploads the bytes into the inbox folder with a document number as metadata and returns the new
// document's id, which every later document call uses.
Guid documentId = await files.UploadDocumentAsync(companyId,
    new CreateDocument { Name = fileName, ParentId = inbox, MetaData = new { documentNumber = "FA2026001" } }, new MemoryStream(content));
var (downloadedName, stream) = await files.DownloadDocumentAsync(companyId, documentId);
// Compares the downloaded bytes with the uploaded ones; the cast requires the returned stream to
// be a MemoryStream.
Show("downloaded", new { downloadedName, bytes = stream.Length, same = ((MemoryStream)stream).ToArray().SequenceEqual(content) });
// Merge is the mode chosen for the move and NoUpdate for the rename below, so only the move passes
// metadata.
await files.MoveDocument(companyId, documentId, new MoveDocument(UpdateMetaDataMode.Merge) { DestinationFolderId = archive, MetaData = new { archived = true } });
await files.RenameDocument(companyId, documentId, new RenameDocument(UpdateMetaDataMode.NoUpdate) { Name = "archived-" + fileName });
await files.UpdateDocumentMetaDataAsync(companyId, documentId, new UpdateDocumentMetaData { MetaData = new { note = "zaúčtované" } });
Show("archive folder", await files.GetFolderContentAsync(companyId, $"{root}/Archív"));
Show("inbox has files", await files.CheckIfFolderContainsAnyFilesAsync(companyId, inbox, recursive: false));
// Prevalidation comes first: its answer supplies, for each renamed folder, the Id and Token that
// the batch rename below sends back.
var prevalidated = await files.BatchRenameFoldersPrevalidateAsync(companyId, await files.GetFolderIdAsync(companyId, root),
    new BatchRenameFoldersPrevalidate { RenamedItems = [new() { CurrentName = "Prijaté", RenameTo = "Prijaté 2026" }] });
// Each prevalidated item maps one to one into a rename item, keeping RenameTo as returned.
await files.BatchRenameFoldersAsync(companyId, await files.GetFolderIdAsync(companyId, root), new BatchRenameFolders
{
    RenamedItems = prevalidated.RenamedItems.Select(r => new BatchRenameFolders.RenamedItem(UpdateMetaDataMode.NoUpdate) { Id = r.Id, RenameTo = r.RenameTo, Token = r.Token })
});
Show("folders after batch rename", (await files.GetFolderContentAsync(companyId, root)).Items.Select(i => i.Name));
// A second, throwaway document is uploaded and deleted so that the recycle bin has content to show
// before it is emptied.
Guid draft = await files.UploadDocumentAsync(companyId, new CreateDocument { Name = "koncept.txt", ParentId = inbox }, new MemoryStream("koncept"u8.ToArray()));
await files.DeleteDocumentAsync(companyId, draft);
Show("recycle bin", await files.GetRecycleBin(companyId));
await files.EmptyRecycleBin(companyId);
Show("recycle bin emptied", await files.GetRecycleBin(companyId));

// Document rights.
var rights = new RalrevioDocumentRightsClient(Handler(), options);
// Rights are set twice: once for a known user id, once as an invitation by e-mail address.
await rights.SetUserRightsForDocument(companyId, documentId, new UserRights { UserId = 2, Rights = AccessRights.Reader });
await rights.SetUserRightsForDocument(companyId, documentId, new DocumentRightsInvitation { UserEmail = "auditor@example.test", Rights = AccessRights.Reader });
Show("users with rights", await rights.GetAllUserRightsForDocument(companyId, documentId));
Show("my rights", await rights.GetUserRightsForDocument(companyId, documentId));

// Versions (v1 and v2) of the archive folder, and a restore.
var versions = new RalrevioVersionClient(Handler(), options);
// The versions are made of the archive folder id, which holds the uploaded document after the
// move.
Guid versionId = await versions.CreateVersionAsync(companyId, new CreateVersion { DocumentId = archive });
// The v2 call answers with a stream; it is read to the end and deserialized as
// CreateVersionV2Response, and the reader is disposed afterwards.
using (var v2 = new StreamReader(await versions.CreateVersionV2Async(companyId, new CreateVersion { DocumentId = archive })))
    Show("version v2", JsonConvert.DeserializeObject<CreateVersionV2Response>(await v2.ReadToEndAsync()));
// The document is hard deleted before the version taken above is restored, and afterwards it is
// read again by the same id.
await files.HardDeleteDocumentAsync(companyId, documentId);
await versions.RestoreVersionAsync(companyId, versionId);
Show("versions", await versions.GetAllVersionsAsync(companyId));
Show("restored document", (await files.GetDocumentAsync(companyId, documentId)).Name);

// Accounting export, page by page from a time stamp.
var since = DateTimeOffset.UtcNow.AddYears(-1);
// Reads from a time stamp one year back; only the document numbers of this answer are shown,
// together with its NextPageParameters.
var invoices = await new RalrevioInvoiceClient(Handler(), options).GetInvoicesAsync(companyId, since, null, null);
Show("invoices", new { numbers = invoices.Value.Select(i => i.DocumentNumber), invoices.NextPageParameters });
Show("received invoices", (await new RalrevioReceivedInvoiceClient(Handler(), options).GetReceivedInvoicesAsync(companyId, since, null, null)).Value.Select(i => i.DocumentNumber));
Show("receipts", (await new RalrevioReceiptClient(Handler(), options).GetReceiptsAsync(companyId, since, null, null)).Value.Select(r => r.DocumentNumber));

// Document locks.
var locks = new RalrevioDocumentLockClient(Handler(), options);
// Locks invoices of the export-accounting lock type up to the delivery date, and the next call
// removes that lock type again.
Show("lock", await locks.LockTypeBatchInvoices(companyId, new BatchLockStatus { LockType = LockType.ExportAccounting, DeliveryDateTo = new DateTime(2026, 11, 30) }));
Show("unlock", await locks.UnlockTypeBatchInvoices(companyId, new BatchUnlockStatus { UnlockType = LockType.ExportAccounting }));

// Licence info.
var license = await new RalrevioLicensesClient(Handler(), options).GetLicensesAsync(WebApplicationType.Invoicing, companyId);
Show("licence", license.ApplicationLicenses.Select(l => new { l.ApplicationType, l.Package, l.DaysValid }));

// Cloud storage copy (by document id and from an address).
var storage = new RalrevioCloudStorage(Handler(), options);
await storage.CopyDocuments(companyId, 1, documentId, $"{root}/Kópie", new { copiedFrom = documentId });
var source = await files.GetDocumentAsync(companyId, documentId);
// The source document's address with its credential lets the copy read the file straight from that
// address.
await storage.CopyDocumentFromUri(companyId, 1, source.FileCloudDocument.FileCloudUriWithCredential.ToString(), $"{root}/Z adresy", null);
// Each folder's content is fetched with .Result, blocking until that call finishes, and only item
// names are shown.
Show("copies", new[] { $"{root}/Kópie", $"{root}/Z adresy" }.Select(p => files.GetFolderContentAsync(companyId, p).Result.Items.Select(i => i.Name)));

// Open banking.
var banking = new RalrevioOpenBankingClient(Handler(), options);
Show("consent", await banking.GetConsentStatusAsync(companyId));
// Balances are requested along with the accounts; the first account's IBAN then selects the
// transactions, so an empty account list makes First throw.
var accounts = await banking.GetBankAccountsAsync(companyId, retrieveBalance: true);
Show("accounts", accounts);
Show("transactions", await banking.GetTransactionsAsync(companyId, accounts.First().Iban, dateFrom: new DateTime(2026, 12, 1)));

// Minimum version: the published file is fetched from the stand-in instead of its https address.
foreach (var (app, version) in new[] { (DesktopApplicationType.AlfaPlus, new System.Version(2026, 1, 0, 0)), (DesktopApplicationType.Omega, new System.Version(2026, 1, 9, 0)) })
    Show($"{app} {version} is minimum or greater",
        await new RalrevioMinimumVersionClient(new RedirectToStandIn(api), false, app, version).IsMinimumVersionOrGreater());

// Message texts.
IRalrevioMessageService messages = new RalrevioMessageService();
Show("texts", new[] { messages.GetMyDocumentLicenseText(), messages.GetArchiveLicenseText() });

/// <summary>Sends every request to the stand-in, keeping its path.</summary>
sealed class RedirectToStandIn(Uri standIn) : HttpClientHandler
{
    protected override Task<HttpResponseMessage> SendAsync(HttpRequestMessage request, CancellationToken cancellationToken)
    {
        // Only scheme, host and port are swapped for those of the given address; the path and
        // query of the original request stay as they were.
        request.RequestUri = new UriBuilder(request.RequestUri!) { Scheme = standIn.Scheme, Host = standIn.Host, Port = standIn.Port }.Uri;
        return base.SendAsync(request, cancellationToken);
    }
}
