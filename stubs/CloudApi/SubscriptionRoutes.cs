// Part of the cloud API stand-in: the routes of the plain FileCloud client (part 005): subscriptions
// and their roles, the document store under /subscriptions/{subscriptionId} (shared with part 004's
// routes, plus several-document creation, copies, document expiration, ZIP compression and several
// folders at once) and the transfer of a subscription. Works on the same CloudApiStore; sends no
// e-mails (the contact and info-e-mail arguments are accepted and not used).
using System.IO.Compression;
using System.Text.Json.Nodes;
using Azure.Storage.Sas;
using Microsoft.AspNetCore.Mvc;

namespace CloudApi;

public sealed record AttachedDocumentBody(string? AttachmentId, string? Name, Guid ParentId, JsonNode? MetaData, bool Unsearchable);
public sealed record MultipleDocumentsBody(List<AttachedDocumentBody>? Documents);
public sealed record CopyDocumentBody(Guid ParentId, string? Name, string? Uri);
public sealed record TtlBody(TimeSpan Ttl);
public sealed record ZipBody(string? ZipFileName, Guid? TargetFolderId);
public sealed record MultipleFoldersBody(Guid? ParentId, List<string>? Paths, JsonNode? MetaData);
public sealed record BulkRenameBody(Dictionary<string, string>? FolderNames, List<long>? AffectedUsers);

public static class SubscriptionRoutes
{
    public static void Map(WebApplication app)
    {
        var marked = new HashSet<Guid>();                   // subscriptions deleted, waiting for the hard delete
        var expirations = new Dictionary<Guid, DateTimeOffset>(); // document id -> when it is deleted for good

        CloudSubscription Member(CloudApiStore store, Guid id)
        {
            var s = store.Subscription(id);
            if (store.RoleOf(s, store.CurrentUser.Id) == 0)
                throw new ApiError(403, $"Subscription {id} is not your subscription. You aren't member of this subscription.");
            return s;
        }

        app.MapGet("/subscriptions", (CloudApiStore store) =>
        {
            lock (store.Sync)
                return store.Subscriptions.Values.Where(s => store.RoleOf(s, store.CurrentUser.Id) != 0).Select(store.SubscriptionAnswer).ToList();
        });
        app.MapPost("/subscriptions/create", (string? subscriptionName, string? folderName, CloudApiStore store) =>
        {
            if (string.IsNullOrWhiteSpace(subscriptionName)) throw new ApiError(400, "The name must not be empty.", "name");
            lock (store.Sync)
                if (store.Subscriptions.Values.Any(s => string.Equals(s.CustomName, subscriptionName, StringComparison.OrdinalIgnoreCase)))
                    throw new ApiError(400, "Subscription with that name already exists", "name");
            var created = store.CreateSubscription(subscriptionName, store.CurrentUser.Id);
            var answer = JsonNode.Parse(System.Text.Json.JsonSerializer.Serialize(store.SubscriptionAnswer(created)))!.AsObject();
            answer["folderId"] = store.FolderByPath(created, folderName, true).Id;
            return answer;
        });

        var subscription = app.MapGroup("/subscriptions/{subscriptionId:guid}").AddEndpointFilter(async (context, next) =>
        {
            // Documents whose time to live has passed are deleted before the subscription is used.
            var store = context.HttpContext.RequestServices.GetRequiredService<CloudApiStore>();
            var s = store.Subscription(Guid.Parse((string)context.HttpContext.GetRouteValue("subscriptionId")!));
            List<CloudItem> expired;
            lock (store.Sync)
            {
                expired = expirations.Where(e => e.Value <= DateTimeOffset.UtcNow && store.Items.ContainsKey(e.Key)).Select(e => store.Items[e.Key])
                    .Where(i => i.SubscriptionId == s.Id).ToList();
                foreach (var i in expired) expirations.Remove(i.Id);
            }
            if (expired.Count > 0) await store.HardDeleteAsync(s, expired);
            return await next(context);
        });
        DocumentStoreRoutes.Map(subscription, (http, store) => Member(store, Guid.Parse((string)http.GetRouteValue("subscriptionId")!)));

        subscription.MapGet("", (Guid subscriptionId, CloudApiStore store) => store.SubscriptionAnswer(Member(store, subscriptionId)));
        subscription.MapPut("", (Guid subscriptionId, SubscriptionBody body, CloudApiStore store) =>
            store.RenameSubscription(Member(store, subscriptionId), body.CustomName));
        subscription.MapDelete("", (Guid subscriptionId, CloudApiStore store) =>
        {
            var s = Member(store, subscriptionId);
            store.Require(s, CloudApiStore.Owner);
            lock (store.Sync) marked.Add(s.Id);
        });
        subscription.MapDelete("/hard", async (Guid subscriptionId, CloudApiStore store) =>
        {
            var s = Member(store, subscriptionId);
            store.Require(s, CloudApiStore.Owner);
            List<CloudItem> content;
            lock (store.Sync)
            {
                if (!marked.Contains(s.Id)) throw new ApiError(400, "Subscription's state not marked for permamently deletion", "subscriptionId");
                content = store.Items.Values.Where(i => i.SubscriptionId == s.Id && i.ParentId != null).ToList();
            }
            await store.HardDeleteAsync(s, content);
            lock (store.Sync)
            {
                store.Items.Remove(s.RootFolderId);
                store.Subscriptions.Remove(s.Id);
                marked.Remove(s.Id);
            }
        });

        subscription.MapPost("/role", (Guid subscriptionId, SetRoleBody body, CloudApiStore store) =>
            store.SetRole(Member(store, subscriptionId), body.Email, body.Role));
        subscription.MapGet("/role", (Guid subscriptionId, CloudApiStore store) =>
            new { subscriptionId, role = store.RoleOf(Member(store, subscriptionId), store.CurrentUser.Id) });
        subscription.MapDelete("/role/{userId:long}", (Guid subscriptionId, long userId, CloudApiStore store) =>
            store.RemoveMember(Member(store, subscriptionId), userId));
        subscription.MapDelete("/role/byEmail", (Guid subscriptionId, string email, CloudApiStore store) =>
        {
            CloudUser? user;
            lock (store.Sync) user = store.Users.Values.FirstOrDefault(u => string.Equals(u.Email, email, StringComparison.OrdinalIgnoreCase));
            store.RemoveMember(Member(store, subscriptionId), user?.Id ?? throw new ApiError(404, $"User {email} not found."));
        });
        subscription.MapDelete("/role/invitation/{email}", (Guid subscriptionId, string email, CloudApiStore store) =>
            store.RemoveInvitation(Member(store, subscriptionId), email));
        subscription.MapGet("/role/users", (Guid subscriptionId, CloudApiStore store) => store.Members(Member(store, subscriptionId)));

        var docs = subscription.MapGroup("/documents");
        docs.MapPost("/multiple", (Guid subscriptionId, MultipleDocumentsBody body, CloudApiStore store) =>
        {
            var s = Member(store, subscriptionId);
            store.Require(s, CloudApiStore.Writer);
            return (body.Documents ?? []).Select(d =>
            {
                var answer = store.SasAnswer(s, store.CreateItem(s, d.ParentId, d.Name ?? "", CloudApiStore.File, d.MetaData, d.Unsearchable),
                    BlobSasPermissions.Create | BlobSasPermissions.Write);
                answer["attachmentId"] = d.AttachmentId;
                return answer;
            }).ToList();
        });
        docs.MapDelete("/{userId:long}/hard/all", async (Guid subscriptionId, long userId, CloudApiStore store) =>
            await store.DeleteAllOfUserAsync(Member(store, subscriptionId), userId));
        docs.MapPost("/{id:guid}/copy", async (Guid subscriptionId, Guid id, CopyDocumentBody body, CloudApiStore store) =>
        {
            var s = Member(store, subscriptionId);
            store.Require(s, CloudApiStore.Writer);
            var source = store.Item(s, id);
            if (source.IsFolder || source.Status != 1) throw new ApiError(400, $"{source.Name} is not an uploaded file.", "id");
            var copy = store.CreateItem(s, body.ParentId, body.Name ?? source.Name, CloudApiStore.File, source.MetaData, source.Unsearchable);
            await store.Blobs.CopyAsync(s.Container, source.BlobName, copy.BlobName);
            lock (store.Sync) { copy.Status = 1; copy.Size = source.Size; }
            return new { id = copy.Id };
        });
        docs.MapPost("/copyFromUri", async (Guid subscriptionId, CopyDocumentBody body, CloudApiStore store) =>
        {
            var s = Member(store, subscriptionId);
            store.Require(s, CloudApiStore.Writer);
            if (!Uri.TryCreate(body.Uri, UriKind.Absolute, out var uri)) throw new ApiError(400, "The source address is not an absolute URI.", "Uri");
            (byte[] Content, string? FileName) source;
            try { source = await BlobStorage.FetchAsync(uri); }
            catch (HttpRequestException ex) { throw new ApiError(400, $"The source could not be read: {ex.Message}", "Uri"); }
            var copy = store.CreateItem(s, body.ParentId, body.Name ?? source.FileName ?? Uri.UnescapeDataString(uri.Segments.Last().Trim('/')),
                CloudApiStore.File, null, false);
            await store.Blobs.UploadAsync(s.Container, copy.BlobName, source.Content);
            long size = source.Content.LongLength;
            lock (store.Sync) { copy.Status = 1; copy.Size = size; }
            return new { id = copy.Id };
        });
        docs.MapPost("/{id:guid}/expiration", (Guid subscriptionId, Guid id, TtlBody body, CloudApiStore store) =>
        {
            var s = Member(store, subscriptionId);
            store.Require(s, CloudApiStore.Writer);
            var item = store.Item(s, id);
            if (item.ParentId == null) throw new ApiError(400, "The root folder cannot expire.", "id");
            if (body.Ttl <= TimeSpan.Zero) throw new ApiError(400, "The time to live must be positive.", "Ttl");
            lock (store.Sync) expirations[item.Id] = DateTimeOffset.UtcNow + body.Ttl;
        });
        docs.MapDelete("/{id:guid}/expiration", (Guid subscriptionId, Guid id, CloudApiStore store) =>
        {
            var item = store.Item(Member(store, subscriptionId), id);
            lock (store.Sync)
                if (!expirations.Remove(item.Id)) throw new ApiError(404, $"Document {id} has no expiration.");
        });

        var folder = docs.MapGroup("/folder");
        // The compression runs before the answer: the archive is in the target folder when the request returns.
        folder.MapPost("/{id:guid}/enqueueZipCreationRequest", async (Guid subscriptionId, Guid id, ZipBody body, CloudApiStore store) =>
        {
            var s = Member(store, subscriptionId);
            store.Require(s, CloudApiStore.Writer);
            var source = store.FolderItem(s, id);
            var files = store.Subtree(source).Where(i => !i.IsFolder && i.Status == 1).ToList();
            var archive = new MemoryStream();
            using (var zip = new ZipArchive(archive, ZipArchiveMode.Create, leaveOpen: true))
                foreach (var file in files)
                {
                    var relative = store.PathOf(file)[(store.PathOf(source).Length)..].TrimStart('/');
                    await using var entry = zip.CreateEntry(relative).Open();
                    await (await store.Blobs.Blob(s.Container, file.BlobName).DownloadStreamingAsync()).Value.Content.CopyToAsync(entry);
                }
            var name = string.IsNullOrWhiteSpace(body.ZipFileName) ? (source.ParentId == null ? "root" : source.Name) + ".zip" : body.ZipFileName;
            var zipItem = store.CreateItem(s, body.TargetFolderId ?? source.ParentId ?? Guid.Empty, name, CloudApiStore.File, null, false);
            archive.Position = 0;
            await store.Blobs.Blob(s.Container, zipItem.BlobName).UploadAsync(archive, overwrite: true);
            lock (store.Sync) { zipItem.Status = 1; zipItem.Size = archive.Length; }
            return Results.Accepted(value: new { id = zipItem.Id, count = files.Count });
        });
        folder.MapPost("/multiple", (Guid subscriptionId, MultipleFoldersBody body, CloudApiStore store) =>
        {
            var s = Member(store, subscriptionId);
            store.Require(s, CloudApiStore.Writer);
            var parent = store.FolderItem(s, body.ParentId ?? s.RootFolderId);
            foreach (var path in body.Paths ?? [])
            {
                var created = store.FolderByPath(s, path, true, parent.Id);
                if (body.MetaData != null) lock (store.Sync) created.MetaData = body.MetaData.DeepClone();
            }
            return store.FolderAnswer(s, parent, thumbnails: false);
        });
        folder.MapPut("/{id:guid}/bulk-rename", (Guid subscriptionId, Guid id, BulkRenameBody body, CloudApiStore store) =>
        {
            var s = Member(store, subscriptionId);
            var parent = store.FolderItem(s, id);
            foreach (var (current, renameTo) in body.FolderNames ?? [])
            {
                var item = store.Children(parent).FirstOrDefault(c => c.IsFolder && string.Equals(c.Name, current, StringComparison.OrdinalIgnoreCase))
                    ?? throw new ApiError(404, $"Folder {current} not found in {parent.Name}.");
                store.Rename(s, item.Id, renameTo, 0, null);
            }
        });

        // The current owner (inviterEmail) hands the subscription on: a known user becomes owner at
        // once and the previous owner stays as admin; an unknown e-mail gets an owner's invitation.
        app.MapPost("/api/administration/transferSubscription", ([FromHeader(Name = "Ralrevio-Subscription-Id")] Guid subscriptionId,
            string? inviterEmail, string? newUserEmail, CloudApiStore store) =>
        {
            var s = store.Subscription(subscriptionId);
            lock (store.Sync)
            {
                var owner = s.Roles.Where(r => r.Value == CloudApiStore.Owner).Select(r => store.Users.GetValueOrDefault(r.Key)).FirstOrDefault();
                if (owner == null || !string.Equals(owner.Email, inviterEmail, StringComparison.OrdinalIgnoreCase))
                    throw new ApiError(400, $"{inviterEmail} is not the owner of subscription {subscriptionId}.", "inviterEmail");
                if (string.IsNullOrWhiteSpace(newUserEmail) || string.Equals(newUserEmail, inviterEmail, StringComparison.OrdinalIgnoreCase))
                    throw new ApiError(400, "The new owner must be another user.", "newUserEmail");
                var newOwner = store.Users.Values.FirstOrDefault(u => !u.Deleted && string.Equals(u.Email, newUserEmail, StringComparison.OrdinalIgnoreCase));
                if (newOwner == null) { s.Invitations[newUserEmail] = CloudApiStore.Owner; return; }
                s.Roles[owner.Id] = CloudApiStore.Admin;
                s.Roles[newOwner.Id] = CloudApiStore.Owner;
            }
        });
    }
}
