// Items of the example service: the MediatR queries and command that run through the library's
// pipeline behaviours, and the service-bus message published when an item's properties change.
using MassTransit;
using MediatR;
using Microsoft.AspNetCore.JsonPatch;
using Microsoft.Data.Sqlite;
using Ralrevio.Esw.Base.Application.Commands;
using Ralrevio.Esw.Base.Application.Commands.Pipelines;
using Ralrevio.Esw.Base.Application.Queries.Pipelines;
using Ralrevio.Esw.Base.Domain;
using Ralrevio.Esw.Base.Domain.Permissions;
using Ralrevio.Esw.Base.MediatR;
using Ralrevio.Esw.Contracts.PropertiesChange;
using Ralrevio.KORM;
using System.Collections.Concurrent;

namespace EswBaseExample;

/// <summary>
/// Stored row of the Items table. IsDeleted marks soft-deleted rows, which Find in ItemHandlers
/// skips.
/// </summary>
public class Item
{
    public long Id { get; set; }
    public long CompanyId { get; set; }
    public bool IsDeleted { get; set; }
    public string Name { get; set; } = "";
    public decimal Price { get; set; }
}

/// <summary>
/// From copies only Id, CompanyId, Name and Price, so Permissions starts empty and IsDeleted is
/// never part of a response.
/// </summary>
public class ItemDto : ICompanySubResourceQueryResult, IPermissionsResponse
{
    public long Id { get; set; }
    public long CompanyId { get; set; }
    public string Name { get; set; } = "";
    public decimal Price { get; set; }
    public IEnumerable<IPermissionsResponse.Permission> Permissions { get; set; } = [];

    public static ItemDto From(Item item) => new() { Id = item.Id, CompanyId = item.CompanyId, Name = item.Name, Price = item.Price };
}

/// <summary>One item; the company check runs on the result, the permissions are added to it.</summary>
public class GetItemQuery : IRequest<ItemDto?>, ICompanySubResourceQuery, IPermissionsRequest
{
    public long Id { get; set; }
    public IEnumerable<Permission> Permissions { get; set; } = [];
}

/// <summary>Several items by id.</summary>
public class GetItemsQuery : IRequest<IEnumerable<ItemDto>>, ICompanyMultipleSubResourceQuery
{
    public IEnumerable<long> Ids { get; set; } = [];
}

/// <summary>JSON Patch of an item; the company check reads the row before the handler runs.
/// Changing the price is licensed.</summary>
public class PatchItemCommand : IRequest<ItemDto>, ICompanySubResourceCommand, IPatchCommand, ILicensedPropertyChanged
{
    public long Id { get; set; }
    public string ResourceTableName => "Items";
    public bool SoftDeleteSupported => true;
    public JsonPatchDocument<Item> PatchDocument { get; set; } = new();

    /// <summary>
    /// Explicit member for code that only knows IPatchCommand. The setter casts, so assigning a
    /// patch document of any other type throws InvalidCastException.
    /// </summary>
    IJsonPatchDocument IPatchCommand.PatchDocument
    {
        get => PatchDocument;
        set => PatchDocument = (JsonPatchDocument<Item>)value;
    }

    /// <summary>
    /// Takes both path and from of every operation, drops the nulls and trims slashes. Each
    /// remaining string is matched case-insensitively to a top-level Item property and returned
    /// once, under the property's declared name. Example: replace /price plus move from /name to
    /// /Name gives Price, then Name. A nested path such as /name/0 matches no property and is
    /// dropped.
    /// </summary>
    public IEnumerable<string> ChangedProperties() => PatchDocument.Operations
        .SelectMany(o => new[] { o.path, o.from }).OfType<string>()
        .Select(path => typeof(Item).GetProperties().FirstOrDefault(p => p.Name.Equals(path.Trim('/'), StringComparison.OrdinalIgnoreCase))?.Name)
        .OfType<string>().Distinct();

    /// <summary>
    /// True only when Price is among the changed properties, so a patch that touches just Name does
    /// not count as licensed.
    /// </summary>
    public bool HasLicensedPropertyChanged() => ChangedProperties().Contains(nameof(Item.Price));
}

/// <summary>Service-bus message about changed item properties.</summary>
public class ItemChangedMessage : IPropertiesChangeMessage
{
    public long Id { get; set; }
    public ChangingProperty<string> Name { get; set; } = new();
    public ChangingProperty<decimal> Price { get; set; } = new();
    public long CompanyId { get; set; }
    public bool IsCopy { get; set; }
}

/// <summary>Receives the item messages from the bus and keeps the latest ones.</summary>
public class ItemChangedConsumer(ItemChanges changes) : IConsumer<ItemChangedMessage>
{
    /// <summary>
    /// Each received message is appended to the shared queue, and the task completes synchronously
    /// without further work.
    /// </summary>
    public Task Consume(ConsumeContext<ItemChangedMessage> context)
    {
        changes.Received.Enqueue(context.Message);
        return Task.CompletedTask;
    }
}

/// <summary>
/// Program registers this as a singleton, so every consumer instance appends to one queue.
/// ConcurrentQueue lets concurrent Consume calls enqueue without a lock.
/// </summary>
public class ItemChanges
{
    public ConcurrentQueue<ItemChangedMessage> Received { get; } = new();
}

public class ItemHandlers(IDatabase database, SqliteConnectionStringBuilder connection, IMediator mediator) :
    IRequestHandler<GetItemQuery, ItemDto?>,
    IRequestHandler<GetItemsQuery, IEnumerable<ItemDto>>,
    IRequestHandler<PatchItemCommand, ItemDto>
{
    /// <summary>
    /// Returns null both for an unknown id and for a soft-deleted row. Each call is a separate
    /// query on the Items table.
    /// </summary>
    private Item? Find(long id) => database.Query<Item>().From("Items").FirstOrDefault(x => x.Id == id && x.IsDeleted == false);

    /// <summary>
    /// A missing or deleted item gives a null result, not an exception.
    /// </summary>
    public Task<ItemDto?> Handle(GetItemQuery request, CancellationToken cancellationToken)
        => Task.FromResult(Find(request.Id) is { } item ? ItemDto.From(item) : null);

    /// <summary>
    /// Duplicate ids are looked up once, and ids with no live row are dropped silently. For ids 3,
    /// 3, 7 with 7 deleted, the result holds one item. ToList runs every lookup before the task is
    /// returned.
    /// </summary>
    public Task<IEnumerable<ItemDto>> Handle(GetItemsQuery request, CancellationToken cancellationToken)
        => Task.FromResult(request.Ids.Distinct().Select(Find).OfType<Item>().Select(ItemDto.From).ToList().AsEnumerable());

    public async Task<ItemDto> Handle(PatchItemCommand request, CancellationToken cancellationToken)
    {
        var item = Find(request.Id)!;
        // The patch changes the loaded entity in memory, and that entity is the source of every
        // value written and returned below.
        request.PatchDocument.ApplyTo(item);

        // The update opens its own connection from the shared connection string instead of using
        // the KORM database that Find reads through.
        using (var db = new SqliteConnection(connection.ConnectionString))
        {
            db.Open();
            using var update = db.CreateCommand();
            // Only Name and Price are written back. A patch to any other Item property shows in
            // the returned DTO but not in the stored row.
            update.CommandText = "UPDATE Items SET Name = $name, Price = $price WHERE Id = $id";
            update.Parameters.AddWithValue("$name", item.Name);
            update.Parameters.AddWithValue("$price", item.Price);
            update.Parameters.AddWithValue("$id", item.Id);
            await update.ExecuteNonQueryAsync(cancellationToken);
        }

        // Published only after the UPDATE has finished, carrying the patched entity and the names
        // from ChangedProperties. Program registers a service-bus message mapping from Item to
        // ItemChangedMessage for these notifications.
        await mediator.Publish(new EntityPropertiesChangeNotification
        {
            ChangedObject = new ReplacingElement<Item>(item, request.ChangedProperties()),
        }, cancellationToken);
        return ItemDto.From(item);
    }
}
