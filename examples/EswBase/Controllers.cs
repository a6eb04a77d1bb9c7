// Controllers of the example service; each exercises one of the library's services.
using MediatR;
using Microsoft.AspNetCore.Authorization;
using Microsoft.AspNetCore.Mvc;
using Microsoft.Data.Sqlite;
using Ralrevio.AspNetCore;
using Ralrevio.Esw.Base.ActionFilters;
using Ralrevio.Esw.Base.Application.LicenseHandlers;
using Ralrevio.Esw.Base.Application.LicenseHandlers.Invoicing;
using Ralrevio.Esw.Base.Application.Services;
using Ralrevio.Esw.Base.Application.Services.Cache;
using Ralrevio.Esw.Base.Infrastructure;
using Ralrevio.Esw.Base.Providers;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Esw.Base.Services.DefaultPermissions;
using Ralrevio.Esw.Base.Services.JoinedDataService;
using Ralrevio.Tasks.Application.Services;

namespace EswBaseExample;

/// <summary>
/// Every action here needs a caller authenticated with the scheme in Program.Scheme, and the
/// license filters run on top of that for the marked actions.
/// </summary>
[Authorize(AuthenticationSchemes = Program.Scheme)]
[Route("api/items")]
public class ItemsController(IMediator mediator) : ApiBaseController
{
    /// <summary>
    /// The query goes to a MediatR handler; when it yields null, ASP.NET Core answers 204 No
    /// Content by default.
    /// </summary>
    [HttpGet("{id:long}")]
    [LicenseRestrictionFilter(typeof(IInvoicingLicenseHandler))]
    public async Task<ItemDto?> Get(long id) => await mediator.Send(new GetItemQuery { Id = id });

    /// <summary>
    /// Ids come from repeated query values, so for example ids=1&amp;ids=2 gives two ids.
    /// </summary>
    [HttpGet]
    [LicenseRestrictionFilter(typeof(IInvoicingLicenseHandler))]
    public async Task<IEnumerable<ItemDto>> GetMany([FromQuery] long[] ids) => await mediator.Send(new GetItemsQuery { Ids = ids });

    /// <summary>Creating items needs the invoicing licence.</summary>
    [HttpPost]
    [LicenseRestrictionFilter(typeof(IInvoicingLicenseHandler))]
    public async Task<ItemDto> Create([FromBody] Item item, [FromServices] SqliteConnectionStringBuilder connection, [FromServices] IActiveUserInfoService user)
    {
        // Each request opens its own connection from the registered connection string and disposes
        // it at the end of the method.
        using var db = new SqliteConnection(connection.ConnectionString);
        db.Open();
        using var insert = db.CreateCommand();
        // RETURNING Id makes the insert yield the new row's id, so one scalar read replaces a
        // second query.
        insert.CommandText = "INSERT INTO Items (CompanyId, Name, Price) VALUES ($company, $name, $price) RETURNING Id";
        // The company comes from the signed-in user, not from the body, so a caller can only
        // create items in its own company.
        insert.Parameters.AddWithValue("$company", user.CompanyId);
        insert.Parameters.AddWithValue("$name", item.Name);
        insert.Parameters.AddWithValue("$price", item.Price);
        // SQLite integers come back as Int64, hence the cast to long.
        item.Id = (long)(await insert.ExecuteScalarAsync())!;
        // The body's CompanyId is overwritten so that the returned DTO matches the stored row.
        item.CompanyId = user.CompanyId;
        return ItemDto.From(item);
    }

    /// <summary>The licence is checked only when the patch changes a licensed property (price).</summary>
    [HttpPatch("{id:long}")]
    [MethodLicenseRestrictionFilter(typeof(ICommandPropertyValidationLicenseHandler), null!)]
    public async Task<ItemDto> Patch(long id, [FromBody] PatchItemCommand command)
    {
        // The route id wins over any Id sent in the body.
        command.Id = id;
        return await mediator.Send(command);
    }

    /// <summary>Deleting needs a licence with days left.</summary>
    [HttpDelete("{id:long}")]
    [CommonLicenseRestrictionFilter(typeof(DaysValidLicenseHandler))]
    public async Task<IActionResult> Delete(long id, [FromServices] SqliteConnectionStringBuilder connection, [FromServices] IActiveUserInfoService user)
    {
        using var db = new SqliteConnection(connection.ConnectionString);
        db.Open();
        using var delete = db.CreateCommand();
        // A soft delete: the row stays with IsDeleted set, and the company condition keeps one
        // company from touching another's items.
        delete.CommandText = "UPDATE Items SET IsDeleted = 1 WHERE Id = $id AND CompanyId = $company";
        delete.Parameters.AddWithValue("$id", id);
        delete.Parameters.AddWithValue("$company", user.CompanyId);
        // One updated row gives 204; zero rows, such as for an unknown id or an id of another
        // company, gives 404.
        return await delete.ExecuteNonQueryAsync() == 1 ? NoContent() : NotFound();
    }

    /// <summary>Whether no connected service still uses the record.</summary>
    [HttpGet("{id:long}/deletable")]
    public async Task<bool> Deletable(long id, [FromServices] ICanRecordBeDeletedInfoService info) => await info.GetCanBeDeletedInfo(id);

    /// <summary>Item changes received back from the service bus.</summary>
    [HttpGet("changes")]
    public IEnumerable<ItemChangedMessage> Changes([FromServices] ItemChanges changes) => changes.Received;
}

/// <summary>Files of the user's export folder in blob storage.</summary>
[Authorize(AuthenticationSchemes = Program.Scheme)]
[Route("api/attachments")]
public class AttachmentsController(IAzureBlobStorageService blobs, IActiveUserInfoService user) : ApiBaseController
{
    private readonly ExportRalrevioStoragePathService _paths = new();

    /// <summary>
    /// A new segment is built on each use from the current user's id, so paths differ per user
    /// within a company.
    /// </summary>
    private ExportPathSegment Segment => new() { UserId = user.UserId };

    [HttpPost("{fileName}/upload-link")]
    public async Task<object> UploadLink(string fileName)
        => Link(await blobs.GetBlobAccessDataForUploadAsync(_paths.GetFilePath(user.CompanyId, Segment, fileName)));

    [HttpGet("{fileName}/download-link")]
    public async Task<object> DownloadLink(string fileName)
        => Link(await blobs.GetBlobAccessDataForDownloadAsync(_paths.GetFilePath(user.CompanyId, Segment, fileName), fileName));

    [HttpDelete]
    public async Task<IActionResult> DeleteAll()
    {
        // Passes the folder path, not a file path, so the delete covers the user's whole folder.
        await blobs.DeleteBlobsAsync(_paths.GetFolderPathName(user.CompanyId, Segment));
        return NoContent();
    }

    private static object Link(Ralrevio.Esw.Base.Domain.BlobAccessData data)
        => new { data.Name, Url = $"{data.BlobUri}{data.Credentials}" };
}

/// <summary>Settings of the service kept in table storage; only admins change them.</summary>
[Authorize(AuthenticationSchemes = Program.Scheme)]
[Route("api/settings/{key}")]
public class SettingsController(IAzureTableStorageService table) : ApiBaseController
{
    [HttpGet]
    public async Task<string> Get(string key) => await table.GetValueAsync<string>(key);

    [HttpPut]
    [Authorize(Policy = Policies.AdminAuthPolicyName)]
    public async Task<IActionResult> Put(string key, [FromBody] string value)
    {
        // Saves under the route key; the admin policy on this action adds to the controller's
        // scheme requirement.
        await table.SaveValueAsync(key, value);
        return NoContent();
    }
}

/// <summary>Who calls, from which client application, and the values generated for new rows.</summary>
[Authorize(AuthenticationSchemes = Program.Scheme)]
[Route("api/apps/{appId}/context")]
public class ContextController(IActiveUserInfoService user, IClientApplicationInfoService app, IRouteService route, IServiceProvider services) : ApiBaseController
{
    [HttpGet]
    public object Get() => new
    {
        user.CompanyId,
        user.UserId,
        user.UserEmail,
        user.LastLoggedCompanyId,
        IsOwnerOrAdmin = user.IsCompanyOwnerOrAdmin(),
        ApplicationId = app.Id,
        RouteAppId = route.GetRouteKeyValue("appId"),
        Generated = new
        {
            CompanyId = new CompanyIdValueGenerator(services).GetValue(),
            UserId = new CurrentUserValueGenerator(services).GetValue(),
            ApplicationId = new ApplicationIdValueGenerator(services).GetValue(),
        },
    };
}

/// <summary>Data read from the other services.</summary>
[Authorize(AuthenticationSchemes = Program.Scheme)]
[Route("api")]
public class LookupsController(IActiveUserInfoService user) : ApiBaseController
{
    [HttpGet("partners/free")]
    public async Task<IEnumerable<long>> FreePartners([FromServices] IFreePartnersCacheService partners)
        => await partners.LoadFreePartnersIds(user.CompanyId);

    [HttpGet("joined/{service}/{path}")]
    public async Task<IEnumerable<IJoinedDataService.JoinedData>> Joined(string service, string path, [FromQuery] long[] keys, [FromServices] IJoinedDataService joined)
        => await joined.GetJoinedDataAsync(keys.Select(k => new IJoinedDataService.JoinedDataDef { ServiceName = service, ServicePathName = path, ValueKey = k }));

    /// <summary>A new user group gets the default permissions of its code.</summary>
    [HttpPost("groups/{groupId:long}/default-permissions/{groupCode}")]
    [Authorize(Policy = Policies.AdminAuthPolicyName)]
    public async Task<IActionResult> DefaultPermissions(long groupId, string groupCode, [FromServices] IDefaultPermissionsService permissions)
    {
        await permissions.CreateUserGroupDefaultPermissions(groupId, groupCode);
        return NoContent();
    }

    [HttpGet("texts")]
    [AllowAnonymous]
    public ItemTexts Texts([FromServices] ITranslation<ItemTexts> texts) => texts.Value;
}
