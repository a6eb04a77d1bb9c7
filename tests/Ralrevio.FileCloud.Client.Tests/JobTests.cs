using System.IO.Compression;
using System.Text;
using Azure.Storage.Blobs;
using Ralrevio.FileCloud.Client.Exceptions;
using Ralrevio.FileCloud.Client.Extensions;
using Ralrevio.FileCloud.Client.Services;
using Ralrevio.FileCloud.XchangeObjects;
using Ralrevio.FileCloud.XchangeObjects.Enums;
using Ralrevio.FileCloud.XchangeObjects.Models;

namespace Ralrevio.FileCloud.Client.Tests;

/// <summary>One test per client feature, through the clients as a program builds them.</summary>
public sealed class JobTests(StandIn standIn) : IClassFixture<StandIn>
{
    private static HttpClientHandler Handler() => new();

    private static async Task<byte[]> BytesAsync(Stream stream)
    {
        var copy = new MemoryStream();
        await stream.CopyToAsync(copy);
        return copy.ToArray();
    }

    private static async Task<string> TextAsync(Task<(string fileName, Stream fileContent)> download) =>
        Encoding.UTF8.GetString(await BytesAsync((await download).fileContent));

    [Fact]
    public async Task Subscription_is_created_renamed_shared_and_deleted()
    {
        var colleague = standIn.Store.AddUser(5_000 + Environment.ProcessId % 1000, $"colleague{Guid.NewGuid():N}@example.test");
        var client = new RalrevioSubscriptionClient(Handler(), standIn.Options);
        var created = await standIn.NewSubscriptionAsync("Projekty");

        await client.UpdateSubcriptionAsync(created.Id, new UpdateSubscription { CustomName = created.CustomName + " 2026" });
        await client.SetUserRoleInSubscription(created.Id, new SetUserRole(colleague.Email, UserRole.Writer));
        await client.SetUserRoleInSubscription(created.Id, new SetUserRole("invited@example.test", UserRole.Reader));
        var members = (await client.GetAllSubscriptionUsers(created.Id)).ToList();
        await client.RemoveUserFromSubscriptionByEmail(created.Id, colleague.Email, true, "", "");
        await client.DeleteSubscriptionInvitation(created.Id, "invited@example.test", true, "", "");

        var subscription = Assert.Single(await client.GetSubcriptionsAsync(), s => s.Id == created.Id);
        Assert.Equal((created.CustomName + " 2026", UserRole.Owner), (subscription.CustomName, subscription.Role));
        var folder = await new RalrevioFileCloudClient(Handler(), standIn.Options).GetFolderIdAsync(created.Id, "Projekty");
        Assert.Equal(created.FolderId, folder);
        Assert.Contains(members, m => m.UserId == colleague.Id && m.Role == UserRole.Writer);
        Assert.Contains(members, m => m.Email == "invited@example.test" && m.Role == UserRole.Reader);
        Assert.Single(await client.GetAllSubscriptionUsers(created.Id));
        Assert.Equal(UserRole.Owner, (await client.GetCurrentUserRole(created.Id)).Role);

        await client.DeleteSubcriptionAsync(created.Id);
        await client.HardDeleteSubcriptionAsync(created.Id);
        Assert.True((await Assert.ThrowsAsync<FileCloudException>(() => client.GetSubcriptionAsync(created.Id))).IsNotFound());
    }

    [Fact]
    public async Task Documents_are_uploaded_copied_zipped_and_expire()
    {
        var s = await standIn.NewSubscriptionAsync();
        var files = new RalrevioFileCloudClient(Handler(), standIn.Options);
        Guid document = await files.UploadDocumentAsync(s.Id, new CreateDocument { Name = "zmluva.txt", ParentId = s.FolderId, MetaData = new { number = 17 } },
            new MemoryStream(Encoding.UTF8.GetBytes("Zmluva č. 17")));

        var folders = await files.CreateMultipleFoldersAsync<Dictionary<string, int>>(s.Id,
            new MultipleFolders { ParentId = s.FolderId, Paths = ["Podpísané", "Koncepty/2026"], MetaData = new { year = 2026 } });
        Guid signed = folders.Items.Single(i => i.Name == "Podpísané").Id;
        var copy = await files.CopyDocument(s.Id, document, new CopyDocument { ParentId = signed, Name = "kópia.txt" });
        var source = await files.GetDocumentAsync(s.Id, document);
        var fromUri = await files.CopyDocumentFromUri(s.Id, new CopyDocumentFromUri { ParentId = signed, Uri = source.FileCloudDocument.FileCloudUriWithCredential });
        await files.EnqueueZipCreationRequest(s.Id, s.FolderId, new FolderCompressorData { ZipFileName = "zmluvy.zip" });
#pragma warning disable CS0618 // the deprecated bulk rename is still part of the client
        await files.BulkRenameFoldersAsync(s.Id, s.FolderId, new BulkRenameFolders { FolderNames = new Dictionary<string, string> { ["Koncepty"] = "Návrhy" } });
#pragma warning restore CS0618
        var placeholders = await files.CreateDocumentsPlaceholdersAsync(s.Id, new CreateMultipleDocumentsWithAttachmentId
        {
            Documents = [new() { AttachmentId = "a1", Name = "a.pdf", ParentId = signed }, new() { AttachmentId = "a2", Name = "b.pdf", ParentId = s.FolderId }],
        });

        Assert.Equal(("zmluva.txt", "Zmluva č. 17"), ((await files.DownloadDocumentAsync(s.Id, document)).fileName, await TextAsync(files.DownloadDocumentAsync(s.Id, document))));
        Assert.Equal(["Koncepty", "Podpísané", "zmluva.txt"], folders.Items.Select(i => i.Name));
        Assert.Equal(["b.pdf", "Návrhy", "Podpísané", "zmluva.txt"], (await files.GetFolderContentByIdAsync(s.Id, s.FolderId)).Items.Select(i => i.Name));
        Assert.Equal([("a1", "a.pdf"), ("a2", "b.pdf")], await Task.WhenAll(placeholders.Select(async p => (p.AttachmentId, (await files.GetDocumentAsync(s.Id, p.Id)).Name))));
        Assert.Equal(2026, folders.Items.Single(i => i.Name == "Podpísané").MetaData["year"]);
        Assert.Equal(17, folders.Items.Single(i => i.Name == "zmluva.txt").MetaData["number"]);
        Assert.Equal(["a.pdf", "kópia.txt", "zmluva.txt"], (await files.GetFolderContentByIdAsync(s.Id, signed)).Items.Select(i => i.Name));
        Assert.Equal("Zmluva č. 17", await TextAsync(files.DownloadDocumentAsync(s.Id, fromUri.Id)));
        var zipItem = (await files.GetFolderContentAsync(s.Id)).Items.Single(i => i.Name == "zmluvy.zip");
        using (var zip = new ZipArchive(new MemoryStream(await BytesAsync((await files.DownloadDocumentAsync(s.Id, zipItem.Id)).fileContent))))
            Assert.Equal(["Podpísané/kópia.txt", "Podpísané/zmluva.txt", "zmluva.txt"], zip.Entries.Select(e => e.FullName).Order());
        await files.CreateDocumentExpiration(s.Id, copy.Id, new DocumentTtl { Ttl = TimeSpan.FromSeconds(1) });
        await files.DeleteDocumentExpiration(s.Id, copy.Id);
        await files.CreateDocumentExpiration(s.Id, fromUri.Id, new DocumentTtl { Ttl = TimeSpan.FromSeconds(1) });
        await Task.Delay(1500);
        Assert.True((await Assert.ThrowsAsync<FileCloudException>(() => files.GetDocumentAsync(s.Id, fromUri.Id))).IsNotFound());
        Assert.Equal("kópia.txt", (await files.GetDocumentAsync(s.Id, copy.Id)).Name);
    }

    [Fact]
    public async Task Rights_user_and_versions_are_kept_and_restored()
    {
        var s = await standIn.NewSubscriptionAsync();
        var files = new RalrevioFileCloudClient(Handler(), standIn.Options);
        Guid document = await files.UploadDocumentAsync(s.Id, new CreateDocument { Name = "plán.txt", ParentId = s.FolderId }, new MemoryStream("v1"u8.ToArray()));
        var reader = standIn.Store.AddUser(6_000 + Environment.ProcessId % 1000, $"reader{Guid.NewGuid():N}@example.test");
        var rights = new RalrevioDocumentRightsClient(Handler(), standIn.Options);
        var versions = new RalrevioVersionClient(Handler(), standIn.Options);

        var me = await new RalrevioUserClient(Handler(), standIn.Options).GetCurrentUserInfo();
        await rights.SetUserRightsForDocument(s.Id, document, new UserRights { UserId = reader.Id, Rights = AccessRights.Reader });
        await rights.SetUserRightsForDocument(s.Id, document, new DocumentRightsInvitation { UserEmail = me.Email, Rights = AccessRights.Owner });
        var all = await rights.GetAllUserRightsForDocument(s.Id, document);
        await rights.RemoveUserRightsForDocument(s.Id, document, reader.Id);
        Guid version = await versions.CreateVersionAsync(s.Id, new CreateVersion { DocumentId = s.FolderId });
        await files.RenameDocument(s.Id, document, new RenameDocument(UpdateMetaDataMode.NoUpdate) { Name = "premenovaný.txt" });
        await versions.RestoreVersionAsync(s.Id, version, isDesktop: false);
        var manifest = await versions.CreateVersionV2Async(s.Id, new CreateVersion { DocumentId = document });
        await files.RenameDocument(s.Id, document, new RenameDocument(UpdateMetaDataMode.NoUpdate) { Name = "znova.txt" });
        await versions.RestoreVersionV2Async(s.Id, (await versions.GetAllVersionsAsync(s.Id)).Last().Id, manifest);

        Assert.Equal(me.Id, standIn.Store.CurrentUser.Id);
        Assert.Equal([(me.Id, AccessRights.Owner), (reader.Id, AccessRights.Reader)], all.Select(r => (r.UserId, r.Rights)).OrderBy(r => r.UserId));
        Assert.Equal((document, AccessRights.Owner), ((await rights.GetUserRightsForDocument(s.Id, document)).DocumentId, (await rights.GetUserRightsForDocument(s.Id, document)).Rights));
        Assert.Single(await rights.GetAllUserRightsForDocument(s.Id, document));
        Assert.Equal((s.FolderId, "Zmluvy"), ((await versions.GetVersionAsync(s.Id, version)).DocumentId, (await versions.GetVersionAsync(s.Id, version)).Path));
        Assert.Equal(2, (await versions.GetAllVersionsAsync(s.Id)).Count());
        Assert.Equal("plán.txt", (await files.GetDocumentAsync(s.Id, document)).Name);
    }

    [Fact]
    public async Task Owner_transfers_the_subscription_to_a_known_user()
    {
        var s = await standIn.NewSubscriptionAsync();
        var heir = standIn.Store.AddUser(7_000 + Environment.ProcessId % 1000, $"heir{Guid.NewGuid():N}@example.test");

        await new RalrevioAdministrationClient(Handler(), standIn.Options).TransferSubscription(s.Id, standIn.Store.CurrentUser.Email, heir.Email);

        var members = await new RalrevioSubscriptionClient(Handler(), standIn.Options).GetAllSubscriptionUsers(s.Id);
        Assert.Equal([(standIn.Store.CurrentUser.Id, UserRole.Admin), (heir.Id, UserRole.Owner)], members.Select(m => (m.UserId, m.Role)).OrderBy(m => m.UserId));
    }

    [Fact]
    public async Task AzureFileCloudClient_uploads_with_headers_and_downloads_through_the_SAS_address()
    {
        var s = await standIn.NewSubscriptionAsync();
        var files = new RalrevioFileCloudClient(Handler(), standIn.Options);
        var azure = new AzureFileCloudClient();
        var placeholder = await files.CreateDocumentPlaceholderAsync(s.Id, new CreateDocument { Name = "príloha.txt", ParentId = s.FolderId });

        await azure.UploadDocumentAsync(placeholder.FileCloudDocument, new MemoryStream("príloha"u8.ToArray()));
        await files.SetDocumentAsUploadedAsync(s.Id, placeholder.Id);
        var uri = (await files.GetDocumentAsync(s.Id, placeholder.Id)).FileCloudDocument.FileCloudUriWithCredential;

        Assert.Equal("príloha", Encoding.UTF8.GetString(await BytesAsync(await azure.DownloadDocumentAsync(uri))));
        var properties = (await new BlobClient(uri).GetPropertiesAsync()).Value;
        Assert.Contains("príloha.txt", Uri.UnescapeDataString(properties.ContentDisposition));
        Assert.Equal(placeholder.Id.ToString(), properties.Metadata["documentid"]);
        Assert.Equal(s.Id.ToString(), properties.Metadata["subscriptionid"]);
    }
}

/// <summary>The user deletion, on a stand-in of its own (the deleted user is refused afterwards).</summary>
public sealed class DeletedUserTests(StandIn standIn) : IClassFixture<StandIn>
{
    [Fact]
    public async Task Deleted_current_user_is_refused_afterwards()
    {
        var users = new RalrevioUserClient(new HttpClientHandler(), standIn.Options);
        Assert.Equal(standIn.Store.CurrentUser.Email, (await users.GetCurrentUserInfo()).Email);

        await users.DeleteCurrentUser();

        var refused = await Assert.ThrowsAsync<FileCloudException>(() => users.GetCurrentUserInfo());
        Assert.Equal(System.Net.HttpStatusCode.Unauthorized, refused.StatusCode);
    }
}
