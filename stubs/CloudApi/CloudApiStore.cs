// Part of the cloud API stand-in: its in-memory state and the rules that the answers are computed
// with (users, companies, subscriptions and roles, the document tree, rights, versions, accounting
// exports and locks, open banking data, the minimum-version file). Route files of both clients'
// stand-ins (companies/... and subscriptions/...) work on one instance of this class.
using System.Security.Cryptography;
using System.Text;
using System.Text.Json.Nodes;
using Azure.Storage.Sas;
using Microsoft.AspNetCore.StaticFiles;

namespace CloudApi;

/// <summary>An answer other than success: the routes turn it into the HTTP status and message.</summary>
public sealed class ApiError(int status, string message, string? field = null) : Exception(message)
{
    public int Status { get; } = status;
    /// <summary>Set for a validation failure (400 with a field-keyed error list).</summary>
    public string? Field { get; } = field;
}

public sealed class CloudUser { public long Id; public string Email = ""; public bool Deleted; }

public sealed class CloudCompany { public long Id; public string Name = ""; public string RegistrationId = ""; public Guid SubscriptionId; }

public sealed class CloudSubscription
{
    public Guid Id;
    public string CustomName = "";
    public bool IsFree = true;
    public long PrepaidSpace = CloudApiStore.FreePrepaidSpace;
    public Guid RootFolderId;
    public string Container => "sub-" + Id.ToString("N");
    public readonly Dictionary<long, int> Roles = new();
    public readonly Dictionary<string, int> Invitations = new(StringComparer.OrdinalIgnoreCase);
}

public sealed class CloudItem
{
    public Guid Id;
    public Guid SubscriptionId;
    public Guid? ParentId;
    public string Name = "";
    public int ItemType;
    public int Status;
    public string? ContentType;
    public JsonNode? MetaData;
    public bool Unsearchable;
    public bool IsDeleted;
    public long CreatedBy;
    public long Size;
    public DateTimeOffset LastModified = DateTimeOffset.UtcNow;
    public string BlobName => Id.ToString();
    public bool IsFolder => ItemType == CloudApiStore.Folder;
}

public sealed record VersionEntry(Guid DocumentId, Guid? ParentId, string Name, int ItemType, JsonNode? MetaData, bool IsDeleted, string? BlobName, int PathChecksum);

public sealed class CloudVersion
{
    public Guid Id;
    public Guid SubscriptionId;
    public Guid DocumentId;
    public DateTimeOffset Created;
    public string Path = "";
    public List<VersionEntry> Entries = new();
}

public sealed class ExportRecord { public long CompanyId; public string Kind = ""; public JsonObject Body = new(); public DateTimeOffset Changed; public DateTime? DeliveryDate; public int Locks; }

public sealed class CloudApiStore
{
    public const int Folder = 1, File = 2;
    public const int Reader = 1, Writer = 2, Admin = 3, Owner = 4;
    public const long FreePrepaidSpace = 1L << 30;
    public static readonly string[] ExportKinds = { "invoices", "receivedInvoices", "receipts" };
    private static readonly string[] RoleNames = { "Guest", "Undefined", "Reader", "Writer", "Admin", "Owner" };
    private static readonly FileExtensionContentTypeProvider ContentTypes = new();

    public readonly object Sync = new();
    public BlobStorage Blobs { get; }
    public int ExportPageSize { get; set; }
    public CloudUser CurrentUser { get; }
    public readonly Dictionary<long, CloudUser> Users = new();
    public readonly Dictionary<long, CloudCompany> Companies = new();
    public readonly Dictionary<Guid, CloudSubscription> Subscriptions = new();
    public readonly Dictionary<Guid, CloudItem> Items = new();
    public readonly Dictionary<Guid, CloudVersion> Versions = new();
    public readonly Dictionary<(Guid DocumentId, long UserId), int> Rights = new();
    public readonly Dictionary<(Guid DocumentId, string Email), int> RightInvitations = new();
    public readonly List<ExportRecord> Exports = new();
    public readonly List<(long CompanyId, JsonObject Account)> BankAccounts = new();
    public readonly List<(long CompanyId, JsonObject Transaction)> Transactions = new();
    public readonly Dictionary<long, DateTime> Consents = new();
    public readonly Dictionary<string, JsonNode> MinimumVersions = new(StringComparer.OrdinalIgnoreCase);
    private DateTimeOffset _lastExportChange = DateTimeOffset.MinValue;

    public CloudApiStore(BlobStorage blobs, CloudUser currentUser, int exportPageSize)
    {
        Blobs = blobs;
        CurrentUser = currentUser;
        ExportPageSize = exportPageSize;
        Users[currentUser.Id] = currentUser;
    }

    // ---------- seeding (seed.json for manual runs; tests call these directly) ----------

    public CloudUser AddUser(long id, string email)
    {
        lock (Sync) return Users[id] = new CloudUser { Id = id, Email = email };
    }

    /// <summary>A company with its subscription, owned by the current user.</summary>
    public CloudCompany AddCompany(long id, string name, string registrationId)
    {
        var subscription = CreateSubscription(name, CurrentUser.Id);
        lock (Sync) return Companies[id] = new CloudCompany { Id = id, Name = name, RegistrationId = registrationId, SubscriptionId = subscription.Id };
    }

    public CloudSubscription CreateSubscription(string name, long ownerId)
    {
        var subscription = new CloudSubscription { Id = Guid.NewGuid(), CustomName = name, RootFolderId = Guid.NewGuid() };
        subscription.Roles[ownerId] = Owner;
        lock (Sync)
        {
            Subscriptions[subscription.Id] = subscription;
            Items[subscription.RootFolderId] = new CloudItem { Id = subscription.RootFolderId, SubscriptionId = subscription.Id, ItemType = Folder, CreatedBy = ownerId };
        }
        Blobs.EnsureContainer(subscription.Container);
        return subscription;
    }

    /// <summary>Stores an accounting document; its export-relevant change time is now, one second after the previous one at least.</summary>
    public JsonObject AddExportEntity(long companyId, string kind, JsonObject entity)
    {
        if (!ExportKinds.Contains(kind)) throw new ArgumentException($"Unknown export kind {kind}.", nameof(kind));
        lock (Sync)
        {
            var now = DateTimeOffset.UtcNow;
            now = new DateTimeOffset(now.Ticks - now.Ticks % TimeSpan.TicksPerSecond, TimeSpan.Zero);
            _lastExportChange = now > _lastExportChange ? now : _lastExportChange.AddSeconds(1);
            entity["id"] ??= Guid.NewGuid().ToString();
            var delivery = entity["deliveryDate"]?.GetValue<DateTime>();
            Exports.Add(new ExportRecord { CompanyId = companyId, Kind = kind, Body = entity, Changed = _lastExportChange, DeliveryDate = delivery });
            return entity;
        }
    }

    public void AddBankAccount(long companyId, JsonObject account)
    {
        lock (Sync)
        {
            BankAccounts.Add((companyId, account));
            Consents[companyId] = DateTime.UtcNow.Date.AddDays(90);
        }
    }

    public JsonObject AddTransaction(long companyId, JsonObject transaction)
    {
        lock (Sync)
        {
            transaction["id"] = Transactions.Count + 1L;
            Transactions.Add((companyId, transaction));
            return transaction;
        }
    }

    public void SetMinimumVersion(string environment, JsonNode content)
    {
        lock (Sync) MinimumVersions[environment] = content.DeepClone();
    }

    public void Seed(JsonNode seed)
    {
        foreach (var u in seed["users"]?.AsArray() ?? new JsonArray())
            AddUser(u!["id"]!.GetValue<long>(), u["email"]!.GetValue<string>());
        foreach (var c in seed["companies"]?.AsArray() ?? new JsonArray())
        {
            long id = c!["id"]!.GetValue<long>();
            AddCompany(id, c["name"]!.GetValue<string>(), c["registrationId"]!.GetValue<string>());
            foreach (var kind in ExportKinds)
                foreach (var e in c[kind]?.AsArray() ?? new JsonArray())
                    AddExportEntity(id, kind, e!.DeepClone().AsObject());
            foreach (var a in c["bankAccounts"]?.AsArray() ?? new JsonArray())
                AddBankAccount(id, a!.DeepClone().AsObject());
            foreach (var t in c["transactions"]?.AsArray() ?? new JsonArray())
                AddTransaction(id, t!.DeepClone().AsObject());
        }
        foreach (var (environment, content) in seed["minimumVersion"]?.AsObject() ?? new JsonObject())
            SetMinimumVersion(environment, content!);
    }

    // ---------- users, companies, subscriptions and roles ----------

    public CloudSubscription SubscriptionOfCompany(long companyId)
    {
        lock (Sync)
        {
            if (!Companies.TryGetValue(companyId, out var company))
                throw new ApiError(404, $"Company {companyId} not found.");
            return Subscriptions[company.SubscriptionId];
        }
    }

    public CloudSubscription Subscription(Guid id)
    {
        lock (Sync)
            return Subscriptions.TryGetValue(id, out var s) ? s : throw new ApiError(404, $"Subscription {id} not found.");
    }

    public int RoleOf(CloudSubscription subscription, long userId)
    {
        lock (Sync) return subscription.Roles.TryGetValue(userId, out var role) ? role : 0;
    }

    public static string RoleName(int role) => role is >= -1 and <= Owner ? RoleNames[role + 1] : role.ToString();

    /// <summary>The current user must hold at least <paramref name="minimum"/> in the subscription.</summary>
    public void Require(CloudSubscription subscription, int minimum)
    {
        if (RoleOf(subscription, CurrentUser.Id) < minimum)
            throw new ApiError(403, $"User {CurrentUser.Id} needs the role {RoleName(minimum)} in subscription {subscription.Id}.");
    }

    public IEnumerable<object> CompaniesOfCurrentUser(string? registrationId)
    {
        lock (Sync)
            return Companies.Values
                .Where(c => string.IsNullOrEmpty(registrationId) || c.RegistrationId == registrationId)
                .Select(c => (c, role: RoleOf(Subscriptions[c.SubscriptionId], CurrentUser.Id)))
                .Where(x => x.role != 0)
                .Select(x => new { id = x.c.Id, name = x.c.Name, roleName = RoleName(x.role) })
                .ToList();
    }

    public object SubscriptionAnswer(CloudSubscription s)
    {
        lock (Sync)
        {
            long used = Items.Values.Where(i => i.SubscriptionId == s.Id).Sum(i => i.Size);
            return new { id = s.Id, customName = s.CustomName, isFree = s.IsFree, prepaidSpace = s.PrepaidSpace, currentlyUsedSpace = used, role = RoleOf(s, CurrentUser.Id) };
        }
    }

    public void RenameSubscription(CloudSubscription s, string? customName)
    {
        Require(s, Admin);
        if (string.IsNullOrWhiteSpace(customName)) throw new ApiError(400, "The name must not be empty.", "CustomName");
        lock (Sync) s.CustomName = customName;
    }

    /// <summary>A known user gets the role at once; an unknown e-mail becomes an invitation.</summary>
    public void SetRole(CloudSubscription s, string? email, int role)
    {
        Require(s, Admin);
        if (string.IsNullOrWhiteSpace(email)) throw new ApiError(400, "The e-mail must not be empty.", "Email");
        if (role is < Reader or > Admin) throw new ApiError(400, $"Role {role} cannot be given; use Reader, Writer or Admin.", "Role");
        lock (Sync)
        {
            var user = Users.Values.FirstOrDefault(u => !u.Deleted && string.Equals(u.Email, email, StringComparison.OrdinalIgnoreCase));
            if (user == null) s.Invitations[email] = role;
            else if (s.Roles.TryGetValue(user.Id, out var current) && current == Owner)
                throw new ApiError(400, "The owner's role cannot be changed.", "Email");
            else s.Roles[user.Id] = role;
        }
    }

    public void RemoveMember(CloudSubscription s, long userId)
    {
        Require(s, Admin);
        lock (Sync)
        {
            if (!s.Roles.TryGetValue(userId, out var role)) throw new ApiError(404, $"User {userId} is not in subscription {s.Id}.");
            if (role == Owner) throw new ApiError(400, "The owner cannot be removed.", "UserId");
            s.Roles.Remove(userId);
        }
    }

    public void RemoveInvitation(CloudSubscription s, string email)
    {
        Require(s, Admin);
        lock (Sync)
            if (!s.Invitations.Remove(email)) throw new ApiError(404, $"No invitation for {email}.");
    }

    public IEnumerable<object> Members(CloudSubscription s)
    {
        lock (Sync)
            return s.Roles.Select(r => new { userId = r.Key, email = Users.TryGetValue(r.Key, out var u) ? u.Email : "", role = r.Value })
                .Concat(s.Invitations.Select(i => new { userId = 0L, email = i.Key, role = i.Value }))
                .ToList();
    }

    // ---------- document tree ----------

    public CloudItem Item(CloudSubscription s, Guid id, bool allowDeleted = false)
    {
        lock (Sync)
            return Items.TryGetValue(id, out var item) && item.SubscriptionId == s.Id && (allowDeleted || !item.IsDeleted)
                ? item
                : throw new ApiError(404, $"Document {id} not found.");
    }

    public CloudItem FolderItem(CloudSubscription s, Guid id)
    {
        var item = Item(s, id);
        return item.IsFolder ? item : throw new ApiError(400, $"{item.Name} is not a folder.", "Id");
    }

    public List<CloudItem> Children(CloudItem folder, bool withDeleted = false)
    {
        lock (Sync) return Items.Values.Where(i => i.ParentId == folder.Id && (withDeleted || !i.IsDeleted)).OrderBy(i => i.Name).ToList();
    }

    public List<CloudItem> Subtree(CloudItem item, bool withDeleted = false)
    {
        var all = new List<CloudItem> { item };
        for (int i = 0; i < all.Count; i++)
            if (all[i].IsFolder) all.AddRange(Children(all[i], withDeleted));
        return all;
    }

    public string PathOf(CloudItem item)
    {
        lock (Sync)
        {
            var names = new List<string>();
            for (var i = item; i.ParentId is Guid p; i = Items[p]) names.Insert(0, i.Name);
            return string.Join('/', names);
        }
    }

    /// <summary>Walks <paramref name="path"/> ('/' or '\' separated) from <paramref name="parentId"/> or the root.</summary>
    public CloudItem FolderByPath(CloudSubscription s, string? path, bool createIfNotExist, Guid? parentId = null)
    {
        var folder = FolderItem(s, parentId ?? s.RootFolderId);
        foreach (var name in (path ?? "").Split('/', '\\', StringSplitOptions.RemoveEmptyEntries | StringSplitOptions.TrimEntries))
        {
            lock (Sync)
            {
                var next = Children(folder).FirstOrDefault(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));
                if (next == null && !createIfNotExist) throw new ApiError(404, $"Folder {path} not found.");
                folder = next ?? CreateItem(s, folder.Id, name, Folder, null, false);
                if (!folder.IsFolder) throw new ApiError(400, $"{name} is not a folder.", "Path");
            }
        }
        return folder;
    }

    private void CheckFreeName(CloudItem folder, string name, Guid? except = null)
    {
        if (string.IsNullOrWhiteSpace(name) || name.IndexOfAny(['/', '\\']) >= 0)
            throw new ApiError(400, $"'{name}' is not a valid name.", "Name");
        if (Children(folder).Any(c => c.Id != except && string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase)))
            throw new ApiError(409, $"{PathOf(folder)}/{name} already exists.");
    }

    public CloudItem CreateItem(CloudSubscription s, Guid parentId, string name, int itemType, JsonNode? metaData, bool unsearchable)
    {
        lock (Sync)
        {
            var parent = FolderItem(s, parentId == Guid.Empty ? s.RootFolderId : parentId);
            CheckFreeName(parent, name);
            var item = new CloudItem
            {
                Id = Guid.NewGuid(), SubscriptionId = s.Id, ParentId = parent.Id, Name = name, ItemType = itemType,
                MetaData = metaData?.DeepClone(), Unsearchable = unsearchable, CreatedBy = CurrentUser.Id,
                ContentType = itemType == File ? (ContentTypes.TryGetContentType(name, out var ct) ? ct : "application/octet-stream") : null,
            };
            return Items[item.Id] = item;
        }
    }

    /// <summary>The DocumentSharedAccessSignature answer: where the blob is and a SAS for it.</summary>
    public JsonObject SasAnswer(CloudSubscription s, CloudItem item, BlobSasPermissions permissions)
    {
        var (uri, sas) = Blobs.IssueSas(s.Container, item.BlobName, permissions);
        return new JsonObject
        {
            ["id"] = item.Id, ["parentId"] = item.ParentId, ["unsearchable"] = item.Unsearchable,
            ["name"] = item.Name, ["metaData"] = item.MetaData?.DeepClone(),
            ["fileCloudDocument"] = new JsonObject
            {
                ["credentials"] = sas, ["fileCloudUri"] = uri.ToString(), ["fileCloudFileName"] = item.Name,
                ["fileCloudFileType"] = Path.GetExtension(item.Name).TrimStart('.'),
                ["fileCloudFileHeaders"] = new JsonArray(
                    new JsonObject { ["key"] = "x-ms-blob-content-disposition", ["value"] = $"attachment; filename*=UTF-8''{Uri.EscapeDataString(item.Name)}" },
                    new JsonObject { ["key"] = "x-ms-meta-documentid", ["value"] = item.Id.ToString() },
                    new JsonObject { ["key"] = "x-ms-meta-subscriptionid", ["value"] = s.Id.ToString() }),
            },
        };
    }

    public static JsonObject ItemAnswer(CloudItem i) => new()
    {
        ["id"] = i.Id, ["parentId"] = i.ParentId, ["name"] = i.Name, ["itemType"] = i.ItemType,
        ["contentType"] = i.ContentType, ["metaData"] = i.MetaData?.DeepClone(), ["lastModifiedTimestamp"] = i.LastModified,
    };

    public JsonObject FolderAnswer(CloudSubscription s, CloudItem folder, bool thumbnails)
    {
        var items = new JsonArray();
        foreach (var child in Children(folder))
        {
            var answer = ItemAnswer(child);
            // No renderer here: an uploaded image is its own thumbnail, other files have none.
            if (thumbnails)
                answer["thumbnailUrl"] = child.Status == 1 && child.ContentType?.StartsWith("image/") == true
                    ? Blobs.Blob(s.Container, child.BlobName).GenerateSasUri(BlobSasPermissions.Read, DateTimeOffset.UtcNow.AddHours(1)).ToString()
                    : null;
            items.Add(answer);
        }
        return new JsonObject { ["id"] = folder.Id, ["folderName"] = folder.Name, ["items"] = items };
    }

    /// <summary>Status 1 (uploaded) is accepted only when the blob is in storage; its size then counts as used space.</summary>
    public async Task SetStatusAsync(CloudSubscription s, Guid id, int status)
    {
        var item = Item(s, id);
        if (item.IsFolder) throw new ApiError(400, "A folder has no upload status.", "Status");
        long size = 0;
        if (status == 1)
        {
            var properties = await Blobs.GetPropertiesAsync(s.Container, item.BlobName)
                ?? throw new ApiError(409, $"The content of {item.Name} has not been uploaded.");
            size = properties.ContentLength;
        }
        lock (Sync) { item.Status = status; item.Size = size; item.LastModified = DateTimeOffset.UtcNow; }
    }

    /// <summary>Mode 0 keeps the metadata, 1 merges the given top-level keys into it, 2 replaces it.</summary>
    public static JsonNode? ApplyMetaData(JsonNode? current, JsonNode? given, int mode) => mode switch
    {
        0 => current,
        2 => given?.DeepClone(),
        1 when current is JsonObject c && given is JsonObject g => Merge(c, g),
        1 => given?.DeepClone() ?? current,
        _ => throw new ApiError(400, $"Unknown metadata mode {mode}.", "UpdateMetaDataMode"),
    };

    private static JsonObject Merge(JsonObject current, JsonObject given)
    {
        var merged = current.DeepClone().AsObject();
        foreach (var (key, value) in given) merged[key] = value?.DeepClone();
        return merged;
    }

    public void UpdateMetaData(CloudSubscription s, Guid id, JsonNode? metaData, bool replaceAll)
    {
        var item = Item(s, id);
        lock (Sync) { item.MetaData = ApplyMetaData(item.MetaData, metaData, replaceAll ? 2 : 1); item.LastModified = DateTimeOffset.UtcNow; }
    }

    /// <summary>A folder with content moves only when <paramref name="recursive"/> is set, and never into itself.</summary>
    public void Move(CloudSubscription s, Guid id, Guid destinationId, bool recursive, int mode, JsonNode? metaData)
    {
        lock (Sync)
        {
            var item = Item(s, id);
            var destination = FolderItem(s, destinationId == Guid.Empty ? s.RootFolderId : destinationId);
            if (item.ParentId == null) throw new ApiError(400, "The root folder cannot be moved.", "Id");
            if (item.IsFolder && !recursive && Children(item).Count > 0)
                throw new ApiError(400, $"Folder {item.Name} is not empty; move it recursively.", "Recursive");
            if (Subtree(item).Any(i => i.Id == destination.Id))
                throw new ApiError(400, "A folder cannot be moved into itself.", "DestinationFolderId");
            CheckFreeName(destination, item.Name, item.Id);
            item.ParentId = destination.Id;
            item.MetaData = ApplyMetaData(item.MetaData, metaData, mode);
            item.LastModified = DateTimeOffset.UtcNow;
        }
    }

    public void Rename(CloudSubscription s, Guid id, string? name, int mode, JsonNode? metaData)
    {
        lock (Sync)
        {
            var item = Item(s, id);
            if (item.ParentId is not Guid parent) throw new ApiError(400, "The root folder cannot be renamed.", "Id");
            CheckFreeName(Items[parent], name ?? "", item.Id);
            item.Name = name!;
            item.MetaData = ApplyMetaData(item.MetaData, metaData, mode);
            item.LastModified = DateTimeOffset.UtcNow;
        }
    }

    /// <summary>Soft delete: the item goes to the recycle bin; a folder with content needs <paramref name="recursive"/>.</summary>
    public void Delete(CloudSubscription s, Guid id, bool recursive)
    {
        lock (Sync)
        {
            var item = Item(s, id);
            if (item.ParentId == null) throw new ApiError(400, "The root folder cannot be deleted.", "Id");
            if (item.IsFolder && !recursive && Children(item).Count > 0)
                throw new ApiError(400, $"Folder {item.Name} is not empty; delete it recursively.", "Recursive");
            item.IsDeleted = true;
            item.LastModified = DateTimeOffset.UtcNow;
        }
    }

    /// <summary>Removes the items and their blobs for good.</summary>
    public async Task HardDeleteAsync(CloudSubscription s, IEnumerable<CloudItem> items)
    {
        List<CloudItem> removed;
        lock (Sync)
        {
            removed = items.SelectMany(i => Subtree(i, withDeleted: true)).DistinctBy(i => i.Id).ToList();
            if (removed.Any(i => i.ParentId == null)) throw new ApiError(400, "The root folder cannot be deleted.", "Id");
            foreach (var i in removed) Items.Remove(i.Id);
        }
        foreach (var i in removed.Where(i => !i.IsFolder)) await Blobs.DeleteAsync(s.Container, i.BlobName);
    }

    public Task HardDeleteAsync(CloudSubscription s, Guid id, bool recursive)
    {
        var item = Item(s, id, allowDeleted: true);
        if (item.IsFolder && !recursive && Children(item, withDeleted: true).Count > 0)
            throw new ApiError(400, $"Folder {item.Name} is not empty; delete it recursively.", "Recursive");
        return HardDeleteAsync(s, [item]);
    }

    /// <summary>Deleted items whose parent is not deleted: what the user deleted.</summary>
    public List<CloudItem> RecycleBin(CloudSubscription s)
    {
        lock (Sync)
            return Items.Values.Where(i => i.SubscriptionId == s.Id && i.IsDeleted && !(i.ParentId is Guid p && Items[p].IsDeleted)).ToList();
    }

    public Task DeleteAllOfUserAsync(CloudSubscription s, long userId)
    {
        Require(s, Admin);
        lock (Sync)
            return HardDeleteAsync(s, Items.Values.Where(i => i.SubscriptionId == s.Id && !i.IsFolder && i.CreatedBy == userId).ToList());
    }

    public bool ContainsFiles(CloudSubscription s, Guid folderId, bool recursive)
    {
        var folder = FolderItem(s, folderId);
        return recursive ? Subtree(folder).Any(i => !i.IsFolder) : Children(folder).Any(i => !i.IsFolder);
    }

    private static string Token(Guid subscriptionId, Guid id, string renameTo) =>
        Convert.ToHexString(SHA256.HashData(Encoding.UTF8.GetBytes($"{subscriptionId}|{id}|{renameTo}")))[..16];

    /// <summary>Finds the subfolders to rename and checks the new names; each gets a token that the batch rename must bring back.</summary>
    public JsonObject PrevalidateRename(CloudSubscription s, Guid folderId, IEnumerable<(string? CurrentName, string? RenameTo)> renames)
    {
        lock (Sync)
        {
            var folder = FolderItem(s, folderId);
            var answers = new JsonArray();
            foreach (var (current, renameTo) in renames)
            {
                var item = Children(folder).FirstOrDefault(c => c.IsFolder && string.Equals(c.Name, current, StringComparison.OrdinalIgnoreCase))
                    ?? throw new ApiError(404, $"Folder {current} not found in {folder.Name}.");
                CheckFreeName(folder, renameTo ?? "", item.Id);
                answers.Add(new JsonObject { ["id"] = item.Id, ["renameTo"] = renameTo, ["token"] = Token(s.Id, item.Id, renameTo!) });
            }
            return new JsonObject { ["renamedItems"] = answers };
        }
    }

    public void BatchRename(CloudSubscription s, Guid folderId, IEnumerable<(Guid Id, string? RenameTo, int Mode, JsonNode? MetaData, string? Token)> renames)
    {
        lock (Sync)
        {
            var folder = FolderItem(s, folderId);
            var list = renames.ToList();
            foreach (var r in list)
            {
                var item = Item(s, r.Id);
                if (item.ParentId != folder.Id) throw new ApiError(400, $"{item.Name} is not in {folder.Name}.", "Id");
                if (r.Token != Token(s.Id, r.Id, r.RenameTo ?? "")) throw new ApiError(400, $"The rename of {item.Name} was not prevalidated.", "Token");
            }
            foreach (var r in list) Rename(s, r.Id, r.RenameTo, r.Mode, r.MetaData);
        }
    }

    public void MoveRenameFolder(CloudSubscription s, Guid id, string? name, string? path, bool createIfNotExist, int mode, JsonNode? metaData)
    {
        lock (Sync)
        {
            var item = FolderItem(s, id);
            var destination = FolderByPath(s, path, createIfNotExist);
            var oldName = item.Name;
            Rename(s, id, name, 0, null);
            try { Move(s, id, destination.Id, true, mode, metaData); }
            catch { item.Name = oldName; throw; }
        }
    }

    // ---------- rights ----------

    /// <summary>Explicit rights on the item or its nearest ancestor, else those that the subscription role gives.</summary>
    public int RightsOf(CloudSubscription s, Guid documentId, long userId)
    {
        lock (Sync)
        {
            for (CloudItem? i = Item(s, documentId); i != null; i = i.ParentId is Guid p ? Items[p] : null)
                if (Rights.TryGetValue((i.Id, userId), out var rights)) return rights;
            return RoleOf(s, userId) switch { Owner or Admin => 3, Writer => 2, Reader => 1, _ => 0 };
        }
    }

    public void SetRights(CloudSubscription s, Guid documentId, long? userId, string? email, int rights)
    {
        if (RightsOf(s, documentId, CurrentUser.Id) < 3) throw new ApiError(403, $"User {CurrentUser.Id} does not own document {documentId}.");
        if (rights is < 0 or > 3) throw new ApiError(400, $"Unknown rights {rights}.", "Rights");
        lock (Sync)
        {
            var user = userId is long id
                ? Users.GetValueOrDefault(id) ?? throw new ApiError(404, $"User {id} not found.")
                : Users.Values.FirstOrDefault(u => string.Equals(u.Email, email, StringComparison.OrdinalIgnoreCase));
            if (user != null) Rights[(documentId, user.Id)] = rights;
            else if (string.IsNullOrWhiteSpace(email)) throw new ApiError(400, "The e-mail must not be empty.", "UserEmail");
            else RightInvitations[(documentId, email.ToLowerInvariant())] = rights;
        }
    }

    public void RemoveRights(CloudSubscription s, Guid documentId, long? userId, string? email)
    {
        if (RightsOf(s, documentId, CurrentUser.Id) < 3) throw new ApiError(403, $"User {CurrentUser.Id} does not own document {documentId}.");
        lock (Sync)
        {
            bool removed = userId is long id ? Rights.Remove((documentId, id)) : RightInvitations.Remove((documentId, email!.ToLowerInvariant()));
            if (!removed) throw new ApiError(404, $"No rights of {(object?)userId ?? email} on document {documentId}.");
        }
    }

    // ---------- versions ----------

    public static int PathChecksum(string path) =>
        BitConverter.ToInt32(SHA256.HashData(Encoding.UTF8.GetBytes(path.ToLowerInvariant())), 0);

    /// <summary>Snapshots the item and everything under it; file contents are copied aside in the subscription's container.</summary>
    public async Task<CloudVersion> CreateVersionAsync(CloudSubscription s, Guid documentId)
    {
        var version = new CloudVersion { Id = Guid.NewGuid(), SubscriptionId = s.Id, DocumentId = documentId, Created = DateTimeOffset.UtcNow };
        List<CloudItem> items;
        lock (Sync)
        {
            var root = Item(s, documentId);
            version.Path = PathOf(root);
            items = Subtree(root);
            foreach (var i in items)
                version.Entries.Add(new VersionEntry(i.Id, i.ParentId, i.Name, i.ItemType, i.MetaData?.DeepClone(), i.IsDeleted,
                    i.IsFolder || i.Status != 1 ? null : $"versions/{version.Id}/{i.Id}", PathChecksum(PathOf(i))));
        }
        foreach (var e in version.Entries.Where(e => e.BlobName != null))
            await Blobs.CopyAsync(s.Container, e.DocumentId.ToString(), e.BlobName!);
        lock (Sync) Versions[version.Id] = version;
        return version;
    }

    public CloudVersion Version(CloudSubscription s, Guid versionId)
    {
        lock (Sync)
            return Versions.TryGetValue(versionId, out var v) && v.SubscriptionId == s.Id ? v : throw new ApiError(404, $"Version {versionId} not found.");
    }

    public static object VersionAnswer(CloudVersion v) =>
        new { id = v.Id, documentId = v.DocumentId, createdTimestamp = v.Created, lastModifiedTimestamp = v.Created, path = v.Path };

    public static JsonObject VersionV2Answer(CloudVersion v)
    {
        var documents = new JsonArray(v.Entries.Select(e => (JsonNode)new JsonObject
        {
            ["documentId"] = e.DocumentId, ["parentId"] = e.ParentId, ["subscriptionId"] = v.SubscriptionId, ["name"] = e.Name,
            ["isDeleted"] = e.IsDeleted, ["metaData"] = e.MetaData?.DeepClone(), ["pathChecksum"] = e.PathChecksum,
        }).ToArray());
        var hash = Convert.ToHexString(SHA256.HashData(Encoding.UTF8.GetBytes(string.Join(';', v.Entries.Select(e => $"{e.DocumentId}:{e.PathChecksum}:{e.BlobName}")))));
        return new JsonObject { ["documents"] = documents, ["hash"] = hash, ["versionId"] = v.Id };
    }

    /// <summary>
    /// Puts the snapshot's entries back (same ids; recreated if hard-deleted), with their content.
    /// <paramref name="chosen"/> limits the restore to some documents and may give their new state;
    /// <paramref name="rootName"/> renames the restored top item.
    /// </summary>
    public async Task RestoreVersionAsync(CloudSubscription s, Guid versionId, string? rootName, IReadOnlyList<VersionEntry>? chosen = null)
    {
        var version = Version(s, versionId);
        var entries = chosen == null
            ? version.Entries
            : chosen.Select(c => version.Entries.FirstOrDefault(e => e.DocumentId == c.DocumentId) is { } e
                    ? e with { ParentId = c.ParentId ?? e.ParentId, Name = c.Name, IsDeleted = c.IsDeleted, MetaData = c.MetaData }
                    : throw new ApiError(400, $"Document {c.DocumentId} is not in version {versionId}.", "DocumentId")).ToList();
        lock (Sync)
        {
            foreach (var e in entries)
            {
                if (!Items.TryGetValue(e.DocumentId, out var item))
                    Items[e.DocumentId] = item = new CloudItem { Id = e.DocumentId, SubscriptionId = s.Id, ItemType = e.ItemType, CreatedBy = CurrentUser.Id };
                item.ParentId = e.ParentId;
                item.Name = e.DocumentId == version.DocumentId && rootName != null ? rootName : e.Name;
                item.MetaData = e.MetaData?.DeepClone();
                item.IsDeleted = e.IsDeleted;
                item.LastModified = DateTimeOffset.UtcNow;
                if (!item.IsFolder) item.ContentType ??= ContentTypes.TryGetContentType(item.Name, out var ct) ? ct : "application/octet-stream";
            }
        }
        foreach (var e in entries.Where(e => e.BlobName != null))
        {
            await Blobs.CopyAsync(s.Container, e.BlobName!, e.DocumentId.ToString());
            var size = (await Blobs.GetPropertiesAsync(s.Container, e.DocumentId.ToString()))!.ContentLength;
            lock (Sync) { Items[e.DocumentId].Status = 1; Items[e.DocumentId].Size = size; }
        }
    }

    // ---------- copies into the document store ----------

    public async Task<CloudItem> CopyDocumentAsync(CloudSubscription s, Guid documentId, string? destinationPath, JsonNode? metaData)
    {
        var source = Item(s, documentId);
        if (source.IsFolder || source.Status != 1) throw new ApiError(400, $"{source.Name} is not an uploaded file.", "DocumentId");
        var copy = CreateItem(s, FolderByPath(s, destinationPath, true).Id, source.Name, File, metaData ?? source.MetaData, source.Unsearchable);
        await Blobs.CopyAsync(s.Container, source.BlobName, copy.BlobName);
        lock (Sync) { copy.Status = 1; copy.Size = source.Size; }
        return copy;
    }

    /// <summary>The copy is named as the source's Content-Disposition says, else after the last segment of its address.</summary>
    public async Task<CloudItem> CopyFromUriAsync(CloudSubscription s, string? sourceUri, string? destinationPath, JsonNode? metaData)
    {
        if (!Uri.TryCreate(sourceUri, UriKind.Absolute, out var uri)) throw new ApiError(400, "The source address is not an absolute URI.", "SourceUri");
        byte[] content;
        string? fileName;
        try { (content, fileName) = await BlobStorage.FetchAsync(uri); }
        catch (HttpRequestException ex) { throw new ApiError(400, $"The source could not be read: {ex.Message}", "SourceUri"); }
        var copy = CreateItem(s, FolderByPath(s, destinationPath, true).Id, fileName ?? Uri.UnescapeDataString(uri.Segments.Last().Trim('/')), File, metaData, false);
        await Blobs.UploadAsync(s.Container, copy.BlobName, content);
        lock (Sync) { copy.Status = 1; copy.Size = content.LongLength; }
        return copy;
    }

    // ---------- accounting exports and locks ----------

    private IEnumerable<ExportRecord> Matching(long companyId, string kind, DateTimeOffset? since, DateTimeOffset? to, DateTime? deliveryFrom, DateTime? deliveryTo) =>
        Exports.Where(e => e.CompanyId == companyId && e.Kind == kind
            && (since == null || e.Changed >= since) && (to == null || e.Changed <= to)
            && (deliveryFrom == null || e.DeliveryDate >= deliveryFrom) && (deliveryTo == null || e.DeliveryDate <= deliveryTo));

    /// <summary>
    /// One page of documents changed at <paramref name="since"/> or later, oldest first. The
    /// timestamp handed back is one second past the last document given, so the next page (or a
    /// later export) starts after it.
    /// </summary>
    public JsonObject ExportPage(long companyId, string kind, DateTimeOffset? since, DateTime? deliveryFrom, DateTime? deliveryTo)
    {
        lock (Sync)
        {
            var all = Matching(companyId, kind, since, null, deliveryFrom, deliveryTo).OrderBy(e => e.Changed).ToList();
            var page = all.Take(ExportPageSize).ToList();
            var next = page.Count > 0 ? page[^1].Changed.AddSeconds(1) : since;
            return new JsonObject
            {
                ["nextPageParameters"] = new JsonObject { ["hasNextPage"] = all.Count > page.Count, ["lastExportRelevantChangedTimeStamp"] = next },
                ["value"] = new JsonArray(page.Select(e => e.Body.DeepClone()).ToArray()),
            };
        }
    }

    /// <summary>Sets (or clears) the lock flags on the matching documents; answers how many were changed.</summary>
    public object Lock(long companyId, string kind, int lockType, bool unlock, DateTimeOffset? since, DateTimeOffset? to, DateTime? deliveryFrom, DateTime? deliveryTo)
    {
        if (lockType == 0) throw new ApiError(400, "No lock type given.", unlock ? "UnlockType" : "LockType");
        lock (Sync)
        {
            var changed = Matching(companyId, kind, since, to, deliveryFrom, deliveryTo)
                .Where(e => unlock ? (e.Locks & lockType) != 0 : (e.Locks & lockType) != lockType).ToList();
            foreach (var e in changed) e.Locks = unlock ? e.Locks & ~lockType : e.Locks | lockType;
            return new { lockType, locked = !unlock, count = changed.Count, ids = changed.Select(e => e.Body["id"]?.ToString()) };
        }
    }
}
