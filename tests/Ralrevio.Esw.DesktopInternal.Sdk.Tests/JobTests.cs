/*
 * Runs each desktop SDK client against the StandIn class fixture, which xUnit shares across all
 * tests here. Most tests create their own company through NewCompany and query only that company,
 * so the tests stay apart despite the shared store. Several tests seed the store directly (users,
 * export entities, bank accounts, minimum versions) and then check what the client reads back.
 * UploadedAsync supplies the common start point of a company, a folder and one uploaded document.
 */
using System.Text;
using System.Text.Json.Nodes;
using Azure.Storage.Blobs;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using CloudApi;
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;
using Ralrevio.Esw.DesktopInternal.Sdk.Models;
using Ralrevio.Esw.DesktopInternal.Sdk.Services;
using Version = System.Version;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Tests;

/// <summary>One test per client feature, through the clients as a desktop program builds them.</summary>
public sealed class JobTests(StandIn standIn) : IClassFixture<StandIn>
{
    /// <summary>
    /// Each client gets its own new handler.
    /// </summary>
    private static HttpClientHandler Handler() => new();

    /// <summary>
    /// Creates a fresh company, creates "Doklady/2026" if it is missing and uploads one document
    /// with number 7 as metadata. Returns the ids together with the file client, so callers keep
    /// working through that same client.
    /// </summary>
    private async Task<(long Company, Guid Folder, Guid Document, RalrevioFileCloudClient Files)> UploadedAsync(string name = "doklad.txt", string text = "obsah")
    {
        long company = standIn.NewCompany();
        var files = new RalrevioFileCloudClient(Handler(), standIn.Options);
        Guid folder = await files.GetFolderIdAsync(company, "Doklady/2026", createIfNotExist: true);
        Guid document = await files.UploadDocumentAsync(company, new CreateDocument { Name = name, ParentId = folder, MetaData = new { number = 7 } },
            new MemoryStream(Encoding.UTF8.GetBytes(text)));
        return (company, folder, document, files);
    }

    /// <summary>
    /// Reads the downloaded stream to its end as text, using StreamReader's default UTF-8 decoding.
    /// </summary>
    private static async Task<string> ReadAsync((string Filename, Stream DocumentStream) download)
    {
        return await new StreamReader(download.DocumentStream).ReadToEndAsync();
    }

    [Fact]
    public async Task Companies_of_a_registration_id_come_with_the_users_role()
    {
        // Two companies with different registration ids are created, and only the one matching the
        // asked id should come back, with the current user as Owner.
        long wanted = standIn.NewCompany("20202020");
        standIn.NewCompany("30303030");

        var companies = await new RalrevioCompanyClient(Handler(), standIn.Options).GetCompaniesAsync(WebApplicationType.DigitalOffice, "20202020");

        var company = Assert.Single(companies);
        Assert.Equal((wanted, "Owner"), (company.Id, company.RoleName));
    }

    [Fact]
    public async Task Subscription_is_renamed_and_users_get_roles_or_invitations()
    {
        long company = standIn.NewCompany();
        // The user id is derived from the company id so that users added by different tests stay
        // apart; company 1234 gives user 9234.
        var colleague = standIn.Store.AddUser(9_000 + company % 1000, $"colleague{company}@example.test");
        var client = new RalrevioSubscriptionClient(Handler(), standIn.Options);

        await client.UpdateSubcriptionAsync(company, new UpdateSubscription { CustomName = "Doklady" });
        await client.SetUserRoleInSubscription(company, new SetUserRole(colleague.Email, UserRole.Writer));
        // An address with no account becomes an invitation, listed with UserId 0.
        await client.SetUserRoleInSubscription(company, new SetUserRole("invited@example.test", UserRole.Reader));
        var users = (await client.GetAllSubscriptionUsers(company)).ToList();
        // After removing the colleague and deleting the invitation, only the owner is left, which
        // is what the Single check below relies on.
        await client.RemoveUserFromSubscription(company, colleague.Id, "", "");
        await client.DeleteSubscriptionInvitation(company, "invited@example.test", "", "");

        var subscription = await client.GetSubcriptionAsync(company);
        Assert.Equal(("Doklady", UserRole.Owner, true), (subscription.CustomName, subscription.Role, subscription.IsFree));
        Assert.Contains(users, u => u.UserId == colleague.Id && u.Role == UserRole.Writer);
        Assert.Contains(users, u => u.UserId == 0 && u.Email == "invited@example.test" && u.Role == UserRole.Reader);
        Assert.Single(await client.GetAllSubscriptionUsers(company));
        Assert.Equal(subscription.Id, (await client.GetCurrentUserRole(company)).SubscriptionId);
    }

    [Fact]
    public async Task Document_is_uploaded_downloaded_moved_renamed_and_deleted()
    {
        // The non-ASCII name and text check that both survive the upload and download round trip.
        var (company, folder, document, files) = await UploadedAsync("faktúra 1.txt", "Faktúra č. 1");

        var download = await files.DownloadDocumentAsync(company, document);
        Assert.Equal(("faktúra 1.txt", "Faktúra č. 1"), (download.Filename, await ReadAsync(download)));
        // Reads the stored blob directly through the document's credentialed URI to inspect its
        // properties and metadata.
        var blob = new BlobClient((await files.GetDocumentAsync(company, document)).FileCloudDocument.FileCloudUriWithCredential);
        var properties = (await blob.GetPropertiesAsync()).Value;
        // ContentDisposition holds the file name escaped, so it is unescaped before the check.
        Assert.Contains("faktúra 1.txt", Uri.UnescapeDataString(properties.ContentDisposition));
        Assert.Equal(document.ToString(), properties.Metadata["documentid"]);
        // Used space counts bytes, not characters: "Faktúra č. 1" has 12 characters but 14 UTF-8
        // bytes, because ú and č take two bytes each.
        Assert.Equal(Encoding.UTF8.GetByteCount("Faktúra č. 1"), (await new RalrevioSubscriptionClient(Handler(), standIn.Options).GetSubcriptionAsync(company)).CurrentlyUsedSpace);

        Guid archive = await files.GetFolderIdAsync(company, "Archív", createIfNotExist: true);
        // Merge mode adds paid to the existing number metadata, while the rename uses NoUpdate and
        // leaves the metadata alone. That is why both 7 and true are read back.
        await files.MoveDocument(company, document, new MoveDocument(UpdateMetaDataMode.Merge) { DestinationFolderId = archive, MetaData = new { paid = true } });
        await files.RenameDocument(company, document, new RenameDocument(UpdateMetaDataMode.NoUpdate) { Name = "zaplatená.txt" });
        var moved = await files.GetFolderContentAsync<Meta>(company, "Archív");
        var item = Assert.Single(moved.Items);
        Assert.Equal(("zaplatená.txt", 7, true), (item.Name, item.MetaData.Number, item.MetaData.Paid));
        // After the move, the original folder holds no files at any depth.
        Assert.False(await files.CheckIfFolderContainsAnyFilesAsync(company, folder, recursive: true));

        // Deletion first moves the document to the recycle bin; only emptying the bin removes it
        // there and deletes the blob itself.
        await files.DeleteDocumentAsync(company, document);
        Assert.Equal(document, Assert.Single(await files.GetRecycleBin(company)).Id);
        await files.EmptyRecycleBin(company);
        Assert.Empty(await files.GetRecycleBin(company));
        Assert.False((await blob.ExistsAsync()).Value);
    }

    /// <summary>
    /// Typed shape for the document metadata, read back from the number and paid keys.
    /// </summary>
    private sealed class Meta
    {
        public int Number { get; set; }
        public bool Paid { get; set; }
    }

    [Fact]
    public async Task Folders_are_batch_renamed_with_the_prevalidated_tokens()
    {
        long company = standIn.NewCompany();
        var files = new RalrevioFileCloudClient(Handler(), standIn.Options);
        Guid parent = await files.GetFolderIdAsync(company, "Roky", createIfNotExist: true);
        await files.GetFolderIdAsync(company, parent, "2025", createIfNotExist: true);

        // Prevalidation returns, for each planned rename, the folder id and a token, and the batch
        // rename must send that same token back with each item.
        var check = await files.BatchRenameFoldersPrevalidateAsync(company, parent,
            new BatchRenameFoldersPrevalidate { RenamedItems = [new() { CurrentName = "2025", RenameTo = "2025 uzavretý" }] });
        await files.BatchRenameFoldersAsync(company, parent, new BatchRenameFolders
        {
            RenamedItems = check.RenamedItems.Select(r => new BatchRenameFolders.RenamedItem(UpdateMetaDataMode.NoUpdate) { Id = r.Id, RenameTo = r.RenameTo, Token = r.Token }).ToList(),
        });

        Assert.Equal("2025 uzavretý", Assert.Single((await files.GetFolderContentByIdAsync(company, parent)).Items).Name);
    }

    [Fact]
    public async Task Document_rights_are_given_listed_and_removed()
    {
        var (company, _, document, _) = await UploadedAsync();
        // Same derived-id rule as above, with 8000 as the base.
        var reader = standIn.Store.AddUser(8_000 + company % 1000, $"reader{company}@example.test");
        var rights = new RalrevioDocumentRightsClient(Handler(), standIn.Options);

        await rights.SetUserRightsForDocument(company, document, new UserRights { UserId = reader.Id, Rights = AccessRights.Writer });
        // The guest address gets an invitation, which is not counted in the rights list read next;
        // only the reader appears there.
        await rights.SetUserRightsForDocument(company, document, new DocumentRightsInvitation { UserEmail = "guest@example.test", Rights = AccessRights.Reader });
        var withRights = Assert.Single(await rights.GetAllUserRightsForDocument(company, document));
        await rights.RemoveUserRightsForDocument(company, document, reader.Id);
        await rights.RemoveUserRightsForDocument(company, document, "guest@example.test");

        Assert.Equal((reader.Id, AccessRights.Writer), (withRights.UserId, withRights.Rights));
        Assert.Empty(await rights.GetAllUserRightsForDocument(company, document));
        // The uploading user keeps Owner rights after the other rights are removed.
        Assert.Equal(AccessRights.Owner, (await rights.GetUserRightsForDocument(company, document)).Rights);
    }

    [Fact]
    public async Task Current_user_is_read_and_deleted()
    {
        var user = await new RalrevioUserClient(Handler(), standIn.Options).GetCurrentUserInfo();
        Assert.Equal((standIn.Store.CurrentUser.Id, standIn.Store.CurrentUser.Email), (user.Id, user.Email));

        // A separate StandIn is used because deleting its current user would break every other
        // test on the shared fixture. It is not managed by xUnit, so it has to be initialized and
        // disposed here.
        var ownStandIn = new StandIn();
        await ownStandIn.InitializeAsync();
        var client = new RalrevioUserClient(Handler(), ownStandIn.Options);
        await client.DeleteCurrentUser();
        var deleted = await Assert.ThrowsAsync<Exceptions.FileCloudException>(client.GetCurrentUserInfo);
        await ownStandIn.DisposeAsync();

        // Once the user is deleted, the client fails with 401 Unauthorized.
        Assert.Equal(System.Net.HttpStatusCode.Unauthorized, deleted.StatusCode);
    }

    [Fact]
    public async Task Versions_are_created_listed_and_restored()
    {
        var (company, folder, document, files) = await UploadedAsync("plan.txt", "verzia 1");
        var versions = new RalrevioVersionClient(Handler(), standIn.Options);

        // Both versions snapshot the folder; the V2 call returns a stream holding the JSON of a
        // CreateVersionV2Response.
        Guid v1 = await versions.CreateVersionAsync(company, new CreateVersion { DocumentId = folder });
        using var v2Stream = new StreamReader(await versions.CreateVersionV2Async(company, new CreateVersion { DocumentId = folder }));
        var v2 = JsonConvert.DeserializeObject<CreateVersionV2Response>(await v2Stream.ReadToEndAsync())!;
        await files.RenameDocument(company, document, new RenameDocument(UpdateMetaDataMode.NoUpdate) { Name = "plan-zmeneny.txt" });
        // The document is renamed and then the whole folder is hard-deleted, so the restores below
        // have to bring back both the name and the content.
        await files.HardDeleteDocumentAsync(company, folder, recursive: true);

        // The desktop restore recreates the folder under the given name and restores the
        // document's original name and content.
        await versions.RestoreVersionAsync(company, v1, isDesktop: true, desktopFolderName: "2026 obnovený");
        Assert.Equal(("plan.txt", "verzia 1"), ((await files.DownloadDocumentAsync(company, document)).Filename, await ReadAsync(await files.DownloadDocumentAsync(company, document))));
        Assert.Equal("2026 obnovený", (await files.GetFolderContentByIdAsync(company, folder)).FolderName);

        var renamed = v2.Documents.Single(d => d.DocumentId == document);
        renamed.Name = "plan-v2.txt";
        // The V2 restore takes a JSON array of document entries, so the name edited in the entry
        // becomes the document's name.
        await versions.RestoreVersionV2Async(company, v2.VersionId, new MemoryStream(Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(new[] { renamed }))));
        Assert.Equal("plan-v2.txt", (await files.GetDocumentAsync(company, document)).Name);
        // Versions are listed in creation order.
        Assert.Equal([v1, v2.VersionId], (await versions.GetAllVersionsAsync(company)).Select(v => v.Id));
        Assert.Equal("Doklady/2026", (await versions.GetVersionAsync(company, v1)).Path);
        Assert.Equal(2, v2.Documents.Count());
    }

    [Fact]
    public async Task Accounting_documents_are_exported_page_by_page()
    {
        long company = standIn.NewCompany();
        // Starting one minute back makes sure entities added just afterwards fall inside the
        // changed-since window.
        var start = DateTimeOffset.UtcNow.AddMinutes(-1);
        // Five invoices dated the 1st to the 5th; the date filter up to the 4th keeps FA1 to FA4.
        for (int i = 1; i <= 5; i++)
            standIn.Store.AddExportEntity(company, "invoices", new JsonObject { ["documentNumber"] = $"FA{i}", ["deliveryDate"] = new DateTime(2026, 11, i) });
        standIn.Store.AddExportEntity(company, "receivedInvoices", new JsonObject { ["documentNumber"] = "DF1", ["iban"] = "SK31" });
        standIn.Store.AddExportEntity(company, "receipts", new JsonObject { ["documentNumber"] = "PD1", ["receiptUid"] = "O-1" });
        var recorder = new RecordingHandler();

        var invoices = await new RalrevioInvoiceClient(recorder, standIn.Options).GetInvoicesAsync(company, start, null, new DateTime(2026, 11, 4));
        var received = await new RalrevioReceivedInvoiceClient(Handler(), standIn.Options).GetReceivedInvoicesAsync(company, start, null, null);
        var receipts = await new RalrevioReceiptClient(Handler(), standIn.Options).GetReceiptsAsync(company, start, null, null);

        Assert.Equal(["FA1", "FA2", "FA3", "FA4"], invoices.Value.Select(i => i.DocumentNumber));
        // The recorder saw two requests for a single GetInvoicesAsync call, so the client followed
        // paging by itself until no next page was left.
        Assert.Equal(2, recorder.Requests.Count);
        Assert.False(invoices.NextPageParameters.HasNextPage);
        Assert.Equal(("DF1", "SK31"), (Assert.Single(received.Value).DocumentNumber, received.Value.Single().Iban));
        Assert.Equal("O-1", Assert.Single(receipts.Value).ReceiptUid);
    }

    [Fact]
    public async Task Accounting_documents_are_locked_and_unlocked()
    {
        long company = standIn.NewCompany();
        // Receipts dated the 3rd and the 20th; a lock up to the 10th covers only the 3rd.
        foreach (var day in new[] { 3, 20 })
            standIn.Store.AddExportEntity(company, "receipts", new JsonObject { ["documentNumber"] = $"PD{day}", ["deliveryDate"] = new DateTime(2026, 11, day) });
        var locks = new RalrevioDocumentLockClient(Handler(), standIn.Options);
        var upTo10th = new BatchLockStatus { LockType = LockType.VatDeadline, DeliveryDateTo = new DateTime(2026, 11, 10) };

        // The response is turned into a JObject only to read its count field.
        var locked = JObject.FromObject(await locks.LockTypeBatchReceipts(company, upTo10th));
        var again = JObject.FromObject(await locks.LockTypeBatchReceipts(company, upTo10th));
        var unlocked = JObject.FromObject(await locks.UnlockTypeBatchReceipts(company, new BatchUnlockStatus { UnlockType = LockType.VatDeadline }));

        // The first lock affects 1 receipt. The repeat affects 0 because that receipt is already
        // locked, and the unlock releases that 1 again.
        Assert.Equal((1, 0, 1), ((int)locked["count"]!, (int)again["count"]!, (int)unlocked["count"]!));
    }

    [Fact]
    public async Task Licence_is_the_free_package_of_the_asked_application()
    {
        long company = standIn.NewCompany();

        var license = await new RalrevioLicensesClient(Handler(), standIn.Options).GetLicensesAsync(WebApplicationType.Invoicing, company);

        var application = Assert.Single(license.ApplicationLicenses);
        Assert.Equal((WebApplicationType.Invoicing, PackageType.Free, false), (application.ApplicationType, application.Package, license.IsAcademicLicense));
        // A new company gets only the free package of the asked application, valid for 0 days and
        // not academic.
        Assert.Equal(0, application.DaysValid);
    }

    [Fact]
    public async Task Cloud_storage_copies_a_document_and_a_document_from_an_address()
    {
        var (company, _, document, files) = await UploadedAsync("zmluva.txt", "text zmluvy");
        var storage = new RalrevioCloudStorage(Handler(), standIn.Options);
        // The credentialed URI of the uploaded document is the source for the copy from an
        // address.
        var source = (await files.GetDocumentAsync(company, document)).FileCloudDocument.FileCloudUriWithCredential;

        await storage.CopyDocuments(company, 1, document, "Kópie/Zmluvy", new { copy = true });
        await storage.CopyDocumentFromUri(company, 1, source.ToString(), "Z adresy", null);

        // Each destination folder must hold a single copy with the original name and content.
        foreach (var path in new[] { "Kópie/Zmluvy", "Z adresy" })
        {
            var copy = Assert.Single((await files.GetFolderContentAsync(company, path)).Items);
            Assert.Equal(("zmluva.txt", "text zmluvy"), (copy.Name, await ReadAsync(await files.DownloadDocumentAsync(company, copy.Id))));
        }
    }

    [Fact]
    public async Task Open_banking_gives_consent_accounts_with_balance_and_transactions()
    {
        long company = standIn.NewCompany();
        var banking = new RalrevioOpenBankingClient(Handler(), standIn.Options);
        // Before any bank account exists, the company reports no consent.
        Assert.Equal(Models.OpenBanking.AuthorizationStatus.NoConsent, (await banking.GetConsentStatusAsync(company)).Status);
        standIn.Store.AddBankAccount(company, new JsonObject { ["iban"] = "SK01", ["currency"] = "EUR", ["isMain"] = true });
        foreach (var (day, amount) in new[] { (1, 100m), (5, -30m), (9, 12.5m) })
            standIn.Store.AddTransaction(company, new JsonObject { ["iban"] = "SK01", ["paymentDate"] = new DateTime(2026, 12, day), ["transactionAmount"] = amount });

        var consent = await banking.GetConsentStatusAsync(company);
        var account = Assert.Single(await banking.GetBankAccountsAsync(company, retrieveBalance: true));
        var first = (await banking.GetTransactionsAsync(company, "SK01")).First();
        // Filtering by id past the first transaction and by dateTo up to the 8th drops the entries
        // for the 1st and the 9th, leaving only the -30 one.
        var later = await banking.GetTransactionsAsync(company, "SK01", dateTo: new DateTime(2026, 12, 8), idGreaterThan: first.Id);

        Assert.Equal(Models.OpenBanking.AuthorizationStatus.Successful, consent.Status);
        // The balance is the sum of the transactions: 100 - 30 + 12.5 = 82.5. It is filled only
        // when retrieveBalance is asked, as the null check below shows.
        Assert.Equal(82.5m, account.Balance);
        Assert.Null(Assert.Single(await banking.GetBankAccountsAsync(company)).Balance);
        Assert.Equal(-30m, Assert.Single(later).TransactionAmount);
    }

    [Fact]
    public async Task Minimum_version_is_the_latest_entry_in_force_for_the_application()
    {
        // Three entries for one application: 3.0 from a year ago, 3.2 from a month ago and 9.0
        // valid only next year. So the minimum in force now is 3.2.
        standIn.Store.SetMinimumVersion("prod", JsonNode.Parse($$"""
            [ { "appType": "Omega", "major": 3, "minor": 0, "build": 0, "revision": 0, "validFrom": "{{DateTime.Now.AddYears(-1):s}}" },
              { "appType": "Omega", "major": 3, "minor": 2, "build": 0, "revision": 0, "validFrom": "{{DateTime.Now.AddMonths(-1):s}}" },
              { "appType": "Omega", "major": 9, "minor": 0, "build": 0, "revision": 0, "validFrom": "{{DateTime.Now.AddYears(1):s}}" } ]
            """)!);
        // Each check builds a client whose requests are redirected to the fixture's base address.
        async Task<bool> Check(DesktopApplicationType app, Version version) =>
            await new RalrevioMinimumVersionClient(new RedirectToStandIn(standIn.App.BaseAddress()), true, app, version).IsMinimumVersionOrGreater();

        Assert.True(await Check(DesktopApplicationType.Omega, new Version(3, 2, 0, 0)));
        Assert.False(await Check(DesktopApplicationType.Omega, new Version(3, 1, 9, 9)));
        Assert.False(await Check(DesktopApplicationType.Omega, new Version(3, 2)));
        // An application type with no entries fails even at version 99.
        Assert.False(await Check(DesktopApplicationType.AlfaPlus, new Version(99, 0, 0, 0)));
    }

    [Fact]
    public void Message_texts_tell_that_the_PRO_package_is_needed()
    {
        IRalrevioMessageService messages = new RalrevioMessageService();

        // Both texts say that the feature is available only in the PRO package.
        Assert.Equal(["Moje dokumenty sú dostupné v balíku PRO.", "Archív je dostupný v balíku PRO."], new[] { messages.GetMyDocumentLicenseText(), messages.GetArchiveLicenseText() });
    }
}
