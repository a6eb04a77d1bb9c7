using System.Net;
using System.Net.Http.Json;
using System.Text;
using System.Text.Json;
using System.Text.Json.Nodes;
using Microsoft.AspNetCore.Mvc.Testing;
using Microsoft.Extensions.DependencyInjection;
using Ralrevio.Framework.Example;
using Ralrevio.Framework.Multitenant;
using Ralrevio.Framework.Settings;

namespace Ralrevio.Framework.Tests;

/// <summary>
/// The framework's features through the example host's own wiring.
/// </summary>
public sealed class FrameworkJobsTests(WebApplicationFactory<Program> factory) : IClassFixture<WebApplicationFactory<Program>>
{
    private const string UserId = "22222222-2222-2222-2222-222222222222";
    private readonly string _tenant = Guid.NewGuid().ToString();

    private HttpClient Client(string? userId = UserId)
    {
        var client = factory.CreateClient();
        if (userId is not null)
        {
            client.DefaultRequestHeaders.Add(HeaderAuthenticationHandler.UserIdHeader, userId);
        }
        return client;
    }

    private static StringContent Json(string json, string mediaType = "application/json") => new(json, Encoding.UTF8, mediaType);

    private async Task<string> PostOrder(HttpClient client, string customer, int quantity, decimal unitPrice)
    {
        var response = await client.PostAsJsonAsync($"api/{_tenant}/orders", new { customer, quantity, unitPrice });
        Assert.Equal(HttpStatusCode.Created, response.StatusCode);
        return (await response.Content.ReadFromJsonAsync<JsonObject>())!["value"]!.GetValue<string>();
    }

    private static async Task<JsonNode> GetJson(HttpClient client, string url)
    {
        var response = await client.GetAsync(url);
        Assert.Equal(HttpStatusCode.OK, response.StatusCode);
        return JsonNode.Parse(await response.Content.ReadAsStringAsync())!;
    }

    private static string[] Values(JsonNode list, string property)
        => list["value"]!.AsArray().Select(i => i![property]!.ToString()).Order().ToArray();

    [Fact]
    public async Task CrudModuleEndpoints()
    {
        var client = Client();
        string id = await PostOrder(client, "Acme", 3, 2.5m);

        var item = await GetJson(client, $"api/{_tenant}/orders/{id}");
        Assert.Equal("Acme", item["customer"]!.GetValue<string>());

        var put = await client.PutAsJsonAsync($"api/{_tenant}/orders/{id}", new { customer = "Beta", quantity = 4, unitPrice = 1.5m });
        Assert.Equal(HttpStatusCode.NoContent, put.StatusCode);
        var patch = await client.PatchAsync($"api/{_tenant}/orders/{id}", Json("""[{"op":"replace","path":"/customer","value":"Gamma"}]""", "application/json-patch+json"));
        Assert.Equal(HttpStatusCode.NoContent, patch.StatusCode);
        item = await GetJson(client, $"api/{_tenant}/orders/{id}");
        Assert.Equal("Gamma", item["customer"]!.GetValue<string>());
        Assert.Equal(4, item["quantity"]!.GetValue<int>());

        Assert.Equal(HttpStatusCode.NoContent, (await client.DeleteAsync($"api/{_tenant}/orders/{id}")).StatusCode);
        Assert.Equal(HttpStatusCode.NotFound, (await client.GetAsync($"api/{_tenant}/orders/{id}")).StatusCode);
        Assert.Equal(HttpStatusCode.NotFound, (await client.DeleteAsync($"api/{_tenant}/orders/{id}")).StatusCode);
    }

    [Fact]
    public async Task ODataQueriesOnLists()
    {
        var client = Client();
        await PostOrder(client, "A", 1, 1);
        await PostOrder(client, "B", 5, 1);
        await PostOrder(client, "C", 9, 1);

        var filtered = await GetJson(client, $"api/{_tenant}/orders?$filter=quantity gt 2&$select=customer");
        Assert.Equal(["B", "C"], Values(filtered, "customer"));

        var top = await GetJson(client, $"api/{_tenant}/orders?$orderby=quantity desc&$top=1");
        Assert.Equal(["C"], Values(top, "customer"));
    }

    [Fact]
    public async Task ValidationOnAddUpdateAndPatch()
    {
        var client = Client();
        var add = await client.PostAsJsonAsync($"api/{_tenant}/orders", new { customer = "", quantity = 0, unitPrice = 1 });
        Assert.Equal(HttpStatusCode.BadRequest, add.StatusCode);
        var errors = (await add.Content.ReadFromJsonAsync<JsonObject>())!["errors"]!.AsObject();
        Assert.True(errors.ContainsKey("Customer") && errors.ContainsKey("Quantity"));

        string id = await PostOrder(client, "Acme", 1, 1);
        var update = await client.PutAsJsonAsync($"api/{_tenant}/orders/{id}", new { customer = "Acme", quantity = -1, unitPrice = 1 });
        Assert.Equal(HttpStatusCode.BadRequest, update.StatusCode);
        var patch = await client.PatchAsync($"api/{_tenant}/orders/{id}", Json("""[{"op":"replace","path":"/customer","value":""}]""", "application/json-patch+json"));
        Assert.Equal(HttpStatusCode.BadRequest, patch.StatusCode);
        Assert.Contains("Customer", await patch.Content.ReadAsStringAsync());
        patch = await client.PatchAsync($"api/{_tenant}/orders/{id}", Json("""[{"op":"replace","path":"/quantity","value":0}]""", "application/json-patch+json"));
        Assert.Equal(HttpStatusCode.BadRequest, patch.StatusCode);
        Assert.Equal(1m, (await GetJson(client, $"api/{_tenant}/orders/{id}"))["total"]!.GetValue<decimal>());
    }

    [Fact]
    public async Task DomainEventsAndAuditStamps()
    {
        var client = Client();
        string id = await PostOrder(client, "Acme", 3, 2.5m);
        var item = await GetJson(client, $"api/{_tenant}/orders/{id}");
        Assert.Equal(7.5m, item["total"]!.GetValue<decimal>());
        Assert.Equal(UserId, item["createdBy"]!.GetValue<string>());
        Assert.Equal("", item["lastModifiedBy"]!.GetValue<string>());

        var editor = Client("33333333-3333-3333-3333-333333333333");
        await editor.PutAsJsonAsync($"api/{_tenant}/orders/{id}", new { customer = "Acme", quantity = 4, unitPrice = 2m });
        item = await GetJson(client, $"api/{_tenant}/orders/{id}");
        Assert.Equal(8m, item["total"]!.GetValue<decimal>());
        await editor.PatchAsync($"api/{_tenant}/orders/{id}", Json("""[{"op":"replace","path":"/quantity","value":5}]""", "application/json-patch+json"));
        item = await GetJson(client, $"api/{_tenant}/orders/{id}");
        Assert.Equal(10m, item["total"]!.GetValue<decimal>());
        Assert.Equal("33333333-3333-3333-3333-333333333333", item["lastModifiedBy"]!.GetValue<string>());
        Assert.Equal(UserId, item["createdBy"]!.GetValue<string>());
    }

    [Fact]
    public async Task SettingsProviderAndManager()
    {
        using var scope = factory.Services.CreateScope();
        var manager = scope.ServiceProvider.GetRequiredService<ISettingsManager>();
        var provider = scope.ServiceProvider.GetRequiredService<ISettingsProvider>();
        var tenantId = TenantId.New();

        await manager.SetForTenant(tenantId, new ThemeSettings { Color = "blue" });
        Assert.Equal("blue", (await manager.GetForTenant<ThemeSettings>(tenantId))!.Color);
        Assert.Equal("dark", (await provider.GetOrDefault<ThemeSettings>())!.Color);

        scope.ServiceProvider.GetRequiredService<ICurrentTenantAccessor>().CurrentTenant = new TenantInfo { TenantId = tenantId };
        Assert.Equal("blue", (await provider.GetOrDefault<ThemeSettings>())!.Color);

        await manager.DeleteForTenant<ThemeSettings>(tenantId);
        Assert.Null(await manager.GetForTenant<ThemeSettings>(tenantId));
        Assert.Equal("dark", (await provider.GetOrDefault<ThemeSettings>())!.Color);
    }

    [Fact]
    public async Task SettingsApiScopesAndUserPolicy()
    {
        string userId = Guid.NewGuid().ToString();
        var client = Client(userId);
        string current = $"api/settings/current/{_tenant}/ThemeSettings";
        Assert.Equal("dark", (await GetJson(client, current))["color"]!.GetValue<string>());

        Assert.Equal(HttpStatusCode.OK, (await client.PutAsJsonAsync($"api/settings/tenant/{_tenant}/ThemeSettings", new { color = "blue" })).StatusCode);
        Assert.Equal("blue", (await GetJson(client, current))["color"]!.GetValue<string>());
        Assert.Equal("blue", (await GetJson(client, $"api/settings/tenant/{_tenant}/ThemeSettings"))["color"]!.GetValue<string>());

        Assert.Equal(HttpStatusCode.OK, (await client.PutAsJsonAsync($"api/settings/tenant/{_tenant}/user/{userId}/ThemeSettings", new { color = "red" })).StatusCode);
        Assert.Equal("red", (await GetJson(client, current))["color"]!.GetValue<string>());

        // The user policy: the route's user must be the current user, and a user is required.
        Assert.Equal(HttpStatusCode.Forbidden, (await client.GetAsync($"api/settings/user/{Guid.NewGuid()}/ThemeSettings")).StatusCode);
        Assert.Equal(HttpStatusCode.Unauthorized, (await Client(null).GetAsync($"api/settings/user/{userId}/ThemeSettings")).StatusCode);
        // Global scope is read-only by default.
        Assert.Equal(HttpStatusCode.MethodNotAllowed, (await client.PutAsJsonAsync("api/settings/global/ThemeSettings", new { color = "x" })).StatusCode);
    }

    [Fact]
    public async Task UiSettingsApi()
    {
        var client = Client();
        Assert.Equal(HttpStatusCode.NoContent, (await client.GetAsync($"api/{_tenant}/ui-settings/grid")).StatusCode);
        Assert.Equal(HttpStatusCode.OK, (await client.PutAsync($"api/{_tenant}/ui-settings/grid", Json("""{"pageSize":25}"""))).StatusCode);
        Assert.Equal(HttpStatusCode.OK, (await client.PutAsync($"api/{_tenant}/ui-settings/{UserId}/grid", Json("""{"pageSize":50}"""))).StatusCode);

        Assert.Equal(25, (await GetJson(client, $"api/{_tenant}/ui-settings/grid"))["pageSize"]!.GetValue<int>());
        Assert.Equal(50, (await GetJson(client, $"api/{_tenant}/ui-settings/{UserId}/grid"))["pageSize"]!.GetValue<int>());
    }

    [Fact]
    public async Task UniCatalogReadOnlyInitializedAndValidated()
    {
        var client = Client();
        string catalogs = $"api/uni-catalog/{_tenant}";
        Assert.Equal(["AT", "CZ", "SK"], Values(await GetJson(client, $"{catalogs}/countries"), "code"));
        Assert.Equal(["CZ"], Values(await GetJson(client, $"{catalogs}/countries?$filter=code eq 'CZ'"), "code"));
        Assert.Equal(HttpStatusCode.MethodNotAllowed, (await client.PostAsJsonAsync($"{catalogs}/countries", new { code = "HU", value = "Hungary" })).StatusCode);

        var created = await client.PostAsJsonAsync($"{catalogs}/colors", new { code = "R", value = "Red" });
        Assert.Equal(HttpStatusCode.Created, created.StatusCode);
        Assert.Equal(HttpStatusCode.BadRequest, (await client.PostAsJsonAsync($"{catalogs}/colors", new { code = "", value = "None" })).StatusCode);
        var item = await GetJson(client, created.Headers.Location!.ToString());
        Assert.Equal("Red", item["value"]!.GetValue<string>());
        await client.PostAsJsonAsync($"{catalogs}/colors", new { code = "CR", value = "Code red" });
        Assert.Equal(["CR"], Values(await GetJson(client, $"{catalogs}/colors?$filter=value eq 'Code red'"), "code"));
    }

    [Fact]
    public async Task TenantFromRoute()
    {
        var client = Client();
        await PostOrder(client, "Mine", 1, 1);
        var other = await GetJson(client, $"api/{Guid.NewGuid()}/orders");
        Assert.Empty(other["value"]!.AsArray());

        // A numeric tenant id and its GUID form name the same tenant.
        string numeric = Random.Shared.Next(1, int.MaxValue).ToString();
        await client.PostAsJsonAsync($"api/{numeric}/orders", new { customer = "Num", quantity = 1, unitPrice = 1 });
        var same = await GetJson(client, $"api/{TenantId.Parse(numeric)}/orders");
        Assert.Equal(["Num"], Values(same, "customer"));
    }

    [Fact]
    public async Task CurrentUserFromClaims()
    {
        string userId = Guid.NewGuid().ToString();
        var client = Client(userId);
        Assert.Equal(HttpStatusCode.OK, (await client.PutAsJsonAsync($"api/settings/user/{userId}/ThemeSettings", new { color = "green" })).StatusCode);
        Assert.Equal("green", (await GetJson(client, $"api/settings/current/{_tenant}/ThemeSettings"))["color"]!.GetValue<string>());
        Assert.Equal("dark", (await GetJson(Client(Guid.NewGuid().ToString()), $"api/settings/current/{_tenant}/ThemeSettings"))["color"]!.GetValue<string>());
    }

    [Fact]
    public async Task OutputCachePerTenantWithETagAndEviction()
    {
        var client = Client();
        await PostOrder(client, "A", 1, 1);
        var first = await client.GetAsync($"api/{_tenant}/orders");
        var etag = first.Headers.ETag!;
        var second = await client.GetAsync($"api/{_tenant}/orders");
        Assert.Equal(etag, second.Headers.ETag);

        var conditional = new HttpRequestMessage(HttpMethod.Get, $"api/{_tenant}/orders");
        conditional.Headers.IfNoneMatch.Add(etag);
        Assert.Equal(HttpStatusCode.NotModified, (await client.SendAsync(conditional)).StatusCode);

        await PostOrder(client, "B", 1, 1);
        var afterWrite = await client.GetAsync($"api/{_tenant}/orders");
        Assert.NotEqual(etag, afterWrite.Headers.ETag);
        Assert.Equal(["A", "B"], Values(JsonNode.Parse(await afterWrite.Content.ReadAsStringAsync())!, "customer"));
    }

    [Fact]
    public async Task StoreInitializerSeedsAtStart()
    {
        var global = await GetJson(Client(), "api/settings/global/ThemeSettings");
        Assert.Equal("dark", global["color"]!.GetValue<string>());
        Assert.Equal(14, global["fontSize"]!.GetValue<int>());
    }

    [Fact]
    public async Task EndpointsRequireAUserByDefault()
    {
        var response = await Client(null).GetAsync($"api/{_tenant}/orders");
        Assert.Equal(HttpStatusCode.Unauthorized, response.StatusCode);
    }

    private sealed class TenantInfo : ICurrentTenantInfo
    {
        public TenantId TenantId { get; set; }
    }
}
