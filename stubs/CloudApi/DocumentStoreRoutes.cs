// Part of the cloud API stand-in: the document store routes (documents, folders, recycle bin,
// document rights, versions) under a route group whose subscription is found by `scope`
// (from {companyId} for part 004; part 005 can map the same under /subscriptions/{subscriptionId}).
using System.Text.Json;
using System.Text.Json.Nodes;
using Azure.Storage.Sas;

namespace CloudApi;

public sealed record CreateDocumentBody(string? Name, Guid ParentId, JsonNode? MetaData, bool Unsearchable);
public sealed record StatusBody(int Status);
public sealed record MetaDataBody(JsonNode? MetaData, bool ReplaceAll);
public sealed record MoveBody(Guid DestinationFolderId, bool Recursive, int UpdateMetaDataMode, JsonNode? MetaData);
public sealed record RenameBody(string? Name, int UpdateMetaDataMode, JsonNode? MetaData);
public sealed record RenamedItem(Guid Id, string? CurrentName, string? RenameTo, int UpdateMetaDataMode, JsonNode? MetaData, string? Token);
public sealed record RenameItemsBody(List<RenamedItem>? RenamedItems);
public sealed record MoveRenameBody(string? Name, string? Path, bool CreateIfNotExist, int UpdateMetaDataMode, JsonNode? MetaData);
public sealed record UserRightsBody(long UserId, int Rights);
public sealed record InvitationBody(string? UserEmail, int Rights);
public sealed record CreateVersionBody(Guid DocumentId);

public static class DocumentStoreRoutes
{
    public delegate CloudSubscription Scope(HttpContext http, CloudApiStore store);

    public static void Map(RouteGroupBuilder group, Scope scope)
    {
        var docs = group.MapGroup("/documents");
        docs.MapPost("", (CreateDocumentBody body, HttpContext http, CloudApiStore store) =>
        {
            var s = scope(http, store);
            store.Require(s, CloudApiStore.Writer);
            var item = store.CreateItem(s, body.ParentId, body.Name ?? "", CloudApiStore.File, body.MetaData, body.Unsearchable);
            return store.SasAnswer(s, item, BlobSasPermissions.Create | BlobSasPermissions.Write);
        });
        docs.MapGet("/{id:guid}", (Guid id, HttpContext http, CloudApiStore store) =>
        {
            var s = scope(http, store);
            return store.SasAnswer(s, store.Item(s, id), BlobSasPermissions.Read);
        });
        docs.MapPut("/{id:guid}/update-status", async (Guid id, StatusBody body, HttpContext http, CloudApiStore store) =>
            await store.SetStatusAsync(scope(http, store), id, body.Status));
        docs.MapPut("/{id:guid}/update-metadata", (Guid id, MetaDataBody body, HttpContext http, CloudApiStore store) =>
            store.UpdateMetaData(scope(http, store), id, body.MetaData, body.ReplaceAll));
        docs.MapPut("/{id:guid}/move", (Guid id, MoveBody body, HttpContext http, CloudApiStore store) =>
            store.Move(scope(http, store), id, body.DestinationFolderId, body.Recursive, body.UpdateMetaDataMode, body.MetaData));
        docs.MapPut("/{id:guid}/rename", (Guid id, RenameBody body, HttpContext http, CloudApiStore store) =>
            store.Rename(scope(http, store), id, body.Name, body.UpdateMetaDataMode, body.MetaData));
        docs.MapDelete("/{id:guid}", (Guid id, bool recursive, HttpContext http, CloudApiStore store) =>
            store.Delete(scope(http, store), id, recursive));
        docs.MapDelete("/{id:guid}/hard", async (Guid id, bool recursive, HttpContext http, CloudApiStore store) =>
            await store.HardDeleteAsync(scope(http, store), id, recursive));
        docs.MapGet("/{id:guid}/thumbnail", (Guid id, HttpContext http, CloudApiStore store) =>
        {
            var s = scope(http, store);
            var item = store.Item(s, id);
            var folder = store.FolderAnswer(s, store.FolderItem(s, item.ParentId ?? s.RootFolderId), thumbnails: true);
            return folder["items"]!.AsArray().First(i => (Guid)i!["id"]! == id);
        });
        docs.MapGet("/{userId:long}/hard/all", async (long userId, HttpContext http, CloudApiStore store) =>
            await store.DeleteAllOfUserAsync(scope(http, store), userId));

        var folder = docs.MapGroup("/folder");
        folder.MapGet("", (string? path, bool createIfNotExist, HttpContext http, CloudApiStore store) =>
        {
            var s = scope(http, store);
            return store.FolderAnswer(s, store.FolderByPath(s, path, createIfNotExist), thumbnails: false);
        });
        folder.MapGet("/id", (string? path, Guid? parentId, bool createIfNotExist, HttpContext http, CloudApiStore store) =>
            store.FolderByPath(scope(http, store), path, createIfNotExist, parentId).Id);
        folder.MapGet("/{id:guid}", (Guid id, HttpContext http, CloudApiStore store) =>
        {
            var s = scope(http, store);
            return store.FolderAnswer(s, store.FolderItem(s, id), thumbnails: false);
        });
        folder.MapGet("/{id:guid}/thumbnails", (Guid id, HttpContext http, CloudApiStore store) =>
        {
            var s = scope(http, store);
            return store.FolderAnswer(s, store.FolderItem(s, id), thumbnails: true);
        });
        folder.MapGet("/{id:guid}/notEmpty", (Guid id, bool recursive, HttpContext http, CloudApiStore store) =>
            store.ContainsFiles(scope(http, store), id, recursive));
        folder.MapPost("/{id:guid}/batch-rename-prevalidate", (Guid id, RenameItemsBody body, HttpContext http, CloudApiStore store) =>
            store.PrevalidateRename(scope(http, store), id, (body.RenamedItems ?? []).Select(r => (r.CurrentName, r.RenameTo))));
        folder.MapPut("/{id:guid}/batch-rename", (Guid id, RenameItemsBody body, HttpContext http, CloudApiStore store) =>
            store.BatchRename(scope(http, store), id, (body.RenamedItems ?? []).Select(r => (r.Id, r.RenameTo, r.UpdateMetaDataMode, r.MetaData, r.Token))));
        folder.MapPut("/{id:guid}/move-rename", (Guid id, MoveRenameBody body, HttpContext http, CloudApiStore store) =>
            store.MoveRenameFolder(scope(http, store), id, body.Name, body.Path, body.CreateIfNotExist, body.UpdateMetaDataMode, body.MetaData));

        docs.MapGet("/recycle-bin", (HttpContext http, CloudApiStore store) =>
            store.RecycleBin(scope(http, store)).Select(i => new { id = i.Id, name = i.Name, itemType = i.ItemType }));
        docs.MapDelete("/recycle-bin", async (HttpContext http, CloudApiStore store) =>
        {
            var s = scope(http, store);
            await store.HardDeleteAsync(s, store.RecycleBin(s));
        });

        var rights = group.MapGroup("/documentrights");
        rights.MapPost("/{documentId:guid}", (Guid documentId, UserRightsBody body, HttpContext http, CloudApiStore store) =>
            store.SetRights(scope(http, store), documentId, body.UserId, null, body.Rights));
        rights.MapPost("/{documentId:guid}/invitation", (Guid documentId, InvitationBody body, HttpContext http, CloudApiStore store) =>
            store.SetRights(scope(http, store), documentId, null, body.UserEmail, body.Rights));
        rights.MapDelete("/{documentId:guid}/{userId:long}", (Guid documentId, long userId, HttpContext http, CloudApiStore store) =>
            store.RemoveRights(scope(http, store), documentId, userId, null));
        rights.MapDelete("/{documentId:guid}/invitation/{userEmail}", (Guid documentId, string userEmail, HttpContext http, CloudApiStore store) =>
            store.RemoveRights(scope(http, store), documentId, null, userEmail));
        rights.MapGet("/{documentId:guid}", (Guid documentId, HttpContext http, CloudApiStore store) =>
            new { documentId, rights = store.RightsOf(scope(http, store), documentId, store.CurrentUser.Id) });
        rights.MapGet("", (HttpContext http, CloudApiStore store) =>
        {
            var s = scope(http, store);
            lock (store.Sync)
                return store.Rights.Where(r => r.Key.UserId == store.CurrentUser.Id && store.Items.TryGetValue(r.Key.DocumentId, out var i) && i.SubscriptionId == s.Id)
                    .Select(r => new { documentId = r.Key.DocumentId, rights = r.Value }).ToList();
        });
        rights.MapGet("/{documentId:guid}/all", (Guid documentId, HttpContext http, CloudApiStore store) =>
        {
            store.Item(scope(http, store), documentId);
            lock (store.Sync)
                return store.Rights.Where(r => r.Key.DocumentId == documentId).Select(r => new { userId = r.Key.UserId, rights = r.Value }).ToList();
        });

        var versions = group.MapGroup("/versions");
        versions.MapPost("", async (CreateVersionBody body, HttpContext http, CloudApiStore store) =>
            (await store.CreateVersionAsync(scope(http, store), body.DocumentId)).Id);
        versions.MapPost("/v2", async (CreateVersionBody body, HttpContext http, CloudApiStore store) =>
            CloudApiStore.VersionV2Answer(await store.CreateVersionAsync(scope(http, store), body.DocumentId)));
        versions.MapGet("/{versionId:guid}", (Guid versionId, HttpContext http, CloudApiStore store) =>
            CloudApiStore.VersionAnswer(store.Version(scope(http, store), versionId)));
        versions.MapGet("", (HttpContext http, CloudApiStore store) =>
        {
            var s = scope(http, store);
            lock (store.Sync)
                return store.Versions.Values.Where(v => v.SubscriptionId == s.Id).OrderBy(v => v.Created).Select(CloudApiStore.VersionAnswer).ToList();
        });
        // isDesktop is taken as given: the stand-in restores in place either way.
        versions.MapPost("/{versionId:guid}/restore", async (Guid versionId, bool? isDesktop, string? desktopFolderName, HttpContext http, CloudApiStore store) =>
            await store.RestoreVersionAsync(scope(http, store), versionId, string.IsNullOrEmpty(desktopFolderName) ? null : desktopFolderName));
        versions.MapPost("/v2/{versionId:guid}/restore", async (Guid versionId, HttpContext http, CloudApiStore store) =>
        {
            var body = await JsonNode.ParseAsync(http.Request.Body, new JsonNodeOptions { PropertyNameCaseInsensitive = true });
            var documents = (body as JsonObject)?["documents"] ?? body ?? throw new ApiError(400, "No documents given.", "Documents");
            var chosen = documents.AsArray().Select(d => new VersionEntry(
                (Guid?)d!["documentId"] ?? throw new ApiError(400, "A document without its id.", "DocumentId"), d["parentId"] is { } p ? (Guid)p : null, (string?)d["name"] ?? "", 0,
                d["metaData"]?.DeepClone(), (bool?)d["isDeleted"] ?? false, null, 0)).ToList();
            await store.RestoreVersionAsync(scope(http, store), versionId, null, chosen);
        });
    }
}
