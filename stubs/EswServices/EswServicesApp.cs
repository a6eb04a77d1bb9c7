// Stand-in for the product's other web services that part 003 calls through service discovery:
// the licence server (it ALWAYS refuses: no company has a valid licence here), the permissions
// service, and the data services read by joined data, free partners and can-record-be-deleted.
// Everything is kept in memory and every answer is computed from the requests it has received.
// Callers authenticate with an HS256 bearer token signed with "JwtSecret".
using System.Collections.Concurrent;
using System.Security.Claims;
using System.Text;
using System.Text.Json;
using System.Text.Json.Nodes;
using Microsoft.AspNetCore.Authentication.JwtBearer;
using Microsoft.IdentityModel.Tokens;

namespace EswServices;

public static class EswServicesApp
{
    /// <summary>Builds the stand-in; <paramref name="url"/> overrides the configured "Urls".</summary>
    public static WebApplication Build(string[] args, string? url = null, string? jwtSecret = null)
    {
        var builder = WebApplication.CreateBuilder(new WebApplicationOptions
        {
            Args = args,
            ContentRootPath = AppContext.BaseDirectory,
        });
        var secret = jwtSecret ?? builder.Configuration["JwtSecret"]
            ?? throw new InvalidOperationException("JwtSecret is not set.");

        builder.Services.AddAuthentication(JwtBearerDefaults.AuthenticationScheme).AddJwtBearer(o =>
        {
            o.MapInboundClaims = false;
            o.TokenValidationParameters = new TokenValidationParameters
            {
                IssuerSigningKey = new SymmetricSecurityKey(Encoding.UTF8.GetBytes(secret)),
                ValidateIssuer = false,
                ValidateAudience = false,
                ValidateLifetime = false,
            };
        });
        builder.Services.AddAuthorization();
        builder.Services.AddSingleton<Store>();

        var app = builder.Build();
        if (url != null)
        {
            app.Urls.Clear();
            app.Urls.Add(url);
        }
        app.UseAuthentication();
        app.UseAuthorization();
        Map(app);
        return app;
    }

    private static void Map(WebApplication app)
    {
        var api = app.MapGroup("").RequireAuthorization();

        // Licence server: records each request and refuses it, whatever the company or product.
        api.MapGet("/authorization/licenses/{companyId:long}", (long companyId, HttpContext http, Store store) =>
        {
            var product = http.Request.Headers["ApplicationType"].ToString();
            store.LicenseRequests.Enqueue(new LicenseRequest(companyId, product, CompanyOf(http.User)));
            return Results.Problem(
                $"Company {companyId} has no valid licence for product '{product}'.",
                statusCode: StatusCodes.Status402PaymentRequired);
        });
        api.MapGet("/authorization/licenses/requests", (Store store) => store.LicenseRequests.ToArray());

        // Permissions: group permissions per resource path; a user gets those of his groups.
        api.MapPost("/authorization/permissions", (Permission permission, Store store) =>
        {
            store.Permissions[(permission.UserGroupId, permission.ResourcePath, permission.Action)] = permission;
            return Results.Ok(permission);
        });
        api.MapGet("/authorization/permissions", (string resourcePath, long userId, Store store) =>
        {
            var groups = store.Members.Keys.Where(m => m.UserId == userId).Select(m => m.GroupId).ToHashSet();
            return store.Permissions.Values
                .Where(p => p.ResourcePath == resourcePath && groups.Contains(p.UserGroupId))
                .OrderBy(p => p.Action);
        });
        api.MapPut("/authorization/groups/{groupId:long}/users/{userId:long}", (long groupId, long userId, Store store) =>
        {
            store.Members[(groupId, userId)] = true;
            return Results.NoContent();
        });

        // Data services: JSON documents per path, owned by the caller's company.
        api.MapPut("/data/{**path}", async (string path, HttpContext http, Store store) =>
        {
            var body = await JsonNode.ParseAsync(http.Request.Body);
            store.Documents[path] = new Document(CompanyOf(http.User), body);
            return Results.NoContent();
        });
        api.MapDelete("/data/{**path}", (string path, Store store) =>
            store.Documents.TryRemove(path, out _) ? Results.NoContent() : Results.NotFound());
        // Can a record be deleted: a service "uses" record id when one of its documents of the
        // caller's company holds that id in a property named "...Id" (other than its own "id").
        api.MapGet("/data/{service}/isRecordUsed", (string service, long id, HttpContext http, Store store) =>
        {
            var company = CompanyOf(http.User);
            return store.Documents
                .Where(d => d.Key.StartsWith(service + "/") && d.Value.CompanyId == company)
                .Any(d => References(d.Value.Body, id));
        });
        api.MapGet("/data/{**path}", (string path, HttpContext http, Store store) =>
        {
            if (!store.Documents.TryGetValue(path, out var document)) return Results.NotFound();
            if (document.CompanyId != CompanyOf(http.User)) return Results.Forbid();
            return Results.Text(document.Body?.ToJsonString() ?? "null", "application/json");
        });
    }

    private static long CompanyOf(ClaimsPrincipal user) =>
        long.TryParse(user.FindFirst("company_id")?.Value, out var id) ? id : 0;

    private static bool References(JsonNode? node, long id) => node switch
    {
        JsonObject o => o.Any(p =>
            (p.Key.EndsWith("Id", StringComparison.OrdinalIgnoreCase) && !p.Key.Equals("id", StringComparison.OrdinalIgnoreCase)
                && p.Value is JsonValue v && v.TryGetValue(out long value) && value == id)
            || References(p.Value, id)),
        JsonArray a => a.Any(item => References(item, id)),
        _ => false,
    };

    public record LicenseRequest(long CompanyId, string ApplicationType, long TokenCompanyId);

    public record Permission(long UserGroupId, string ResourcePath, string Action, bool IsAllowed);

    public record Document(long CompanyId, JsonNode? Body);

    public class Store
    {
        public ConcurrentQueue<LicenseRequest> LicenseRequests { get; } = new();
        public ConcurrentDictionary<(long, string, string), Permission> Permissions { get; } = new();
        public ConcurrentDictionary<(long GroupId, long UserId), bool> Members { get; } = new();
        public ConcurrentDictionary<string, Document> Documents { get; } = new();
    }
}
