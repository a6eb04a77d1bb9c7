using System.Net;
using System.Net.Http.Json;
using System.Text;
using System.Text.Json;
using EswBaseExample;
using Microsoft.Extensions.DependencyInjection;
using Ralrevio.AspNetCore.Exceptions;
using Ralrevio.Emails.Lib;
using Ralrevio.Esw.Base.Application.Services.Cache;
using Ralrevio.Esw.Base.Domain;
using Ralrevio.Esw.Base.Providers;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Licenses.Types;

namespace Ralrevio.Esw.Base.Tests;

/// <summary>
/// Part 003's services through the example host (examples/EswBase) and the stand-in of the
/// other services (stubs/EswServices), with blobs and tables in Azurite.
/// </summary>
public class EswBaseJobTests(EswBaseHost host) : IClassFixture<EswBaseHost>
{
    /// <summary>
    /// Default JsonSerializer options keep member names as written, so anonymous objects with
    /// lowercase members give lowercase JSON keys.
    /// </summary>
    private static StringContent Json(object value) => new(JsonSerializer.Serialize(value), Encoding.UTF8, "application/json");

    /// <summary>
    /// Wraps one replace operation in a patchDocument property; for example, Patch("/price", 99)
    /// sends {"patchDocument":[{"op":"replace","path":"/price","value":99}]} with the json-patch
    /// media type.
    /// </summary>
    private static StringContent Patch(string path, object value) => new(
        JsonSerializer.Serialize(new { patchDocument = new[] { new { op = "replace", path, value } } }),
        Encoding.UTF8, "application/json-patch+json");

    /// <summary>
    /// Fails with the status code and response body, so a failing call shows the server's message,
    /// before parsing the body as JSON.
    /// </summary>
    private static async Task<JsonElement> Read(HttpResponseMessage response)
    {
        Assert.True(response.IsSuccessStatusCode, $"{response.StatusCode}: {await response.Content.ReadAsStringAsync()}");
        return await response.Content.ReadFromJsonAsync<JsonElement>();
    }

    private async Task<JsonElement[]> LicenseRequests()
        => (await host.StubClient().GetFromJsonAsync<JsonElement[]>("authorization/licenses/requests"))!;

    [Fact]
    public async Task Licence_IsFetchedAndRefused_ForRestrictedActions_WhileGetsPass()
    {
        var client = host.Client(companyId: 1);

        Assert.Equal(HttpStatusCode.OK, (await client.GetAsync("api/items/1")).StatusCode);
        Assert.Equal(HttpStatusCode.PaymentRequired, (await client.PostAsync("api/items", Json(new { name = "Chair", price = 5 }))).StatusCode);
        Assert.Equal(HttpStatusCode.PaymentRequired, (await client.PatchAsync("api/items/1", Patch("/price", 99))).StatusCode);
        Assert.Equal(HttpStatusCode.PaymentRequired, (await client.DeleteAsync("api/items/1")).StatusCode);
        Assert.Contains(await LicenseRequests(), r => r.GetProperty("companyId").GetInt64() == 1);
    }

    [Fact]
    public async Task Licence_FromCacheSkipsTheServer_AndOutsideARequestIsAskedWithASignedCompanyToken()
    {
        using (var scope = host.Services.CreateScope())
        {
            await scope.ServiceProvider.GetRequiredService<ILicenseCachingService>()
                .SetLicenseAsync(77, Product.non_specific, new ESWLicense { CompanyId = 77, DaysValid = 0 });
        }

        var response = await host.Client(companyId: 77).PostAsync("api/items", Json(new { name = "Chair", price = 5 }));

        Assert.Equal(HttpStatusCode.PaymentRequired, response.StatusCode);
        Assert.DoesNotContain(await LicenseRequests(), r => r.GetProperty("companyId").GetInt64() == 77);

        using (var scope = host.Services.CreateScope())
        {
            // Outside an HTTP request there is no caller token. The log must then hold exactly one
            // request for company 78, whose token carries company 78 and whose application type
            // reads "26".
            var provider = scope.ServiceProvider.GetRequiredService<ILicenseProvider>();
            await Assert.ThrowsAsync<PaymentRequiredException>(() => provider.GetLicenseOutsideApplicationContext(Product.Projects, 78));
        }
        var request = Assert.Single(await LicenseRequests(), r => r.GetProperty("companyId").GetInt64() == 78);
        Assert.Equal(78, request.GetProperty("tokenCompanyId").GetInt64());
        Assert.Equal("26", request.GetProperty("applicationType").GetString());
    }

    [Fact]
    public async Task Company_CommandPatchesOwnItem_WithJsonPatch()
    {
        // The PATCH reply holds the updated item, and the later GET shows the change was stored.
        var item = await Read(await host.Client().PatchAsync("api/items/1", Patch("/name", "Desk 3.2")));

        Assert.Equal("Desk 3.2", item.GetProperty("name").GetString());
        Assert.Equal("Desk 3.2", (await Read(await host.Client().GetAsync("api/items/1"))).GetProperty("name").GetString());
    }

    [Theory]
    [InlineData("PATCH", "api/items/3", HttpStatusCode.Forbidden)] // other company's row
    [InlineData("PATCH", "api/items/2", HttpStatusCode.NotFound)] // soft-deleted row
    [InlineData("PATCH", "api/items/99", HttpStatusCode.NotFound)]
    [InlineData("GET", "api/items/3", HttpStatusCode.Forbidden)]
    [InlineData("GET", "api/items/99", HttpStatusCode.NotFound)]
    [InlineData("GET", "api/items?ids=1&ids=3", HttpStatusCode.Forbidden)]
    [InlineData("GET", "api/items?ids=1&ids=99", HttpStatusCode.NotFound)]
    public async Task Company_OtherCompanysOrMissingResources_AreRefused(string method, string url, HttpStatusCode expected)
    {
        // Item 3 belongs to another company (403), item 2 is soft-deleted and item 99 does not
        // exist (both 404). A list request fails as a whole when any id is foreign or missing.
        // Only PATCH gets a body.
        var request = new HttpRequestMessage(new HttpMethod(method), url);
        if (method == "PATCH") request.Content = Patch("/name", "x");

        Assert.Equal(expected, (await host.Client().SendAsync(request)).StatusCode);
    }

    [Fact]
    public async Task Permissions_DefaultPermissionsOfTheUsersGroup_AreAddedToTheResponse()
    {
        Assert.Equal(HttpStatusCode.NoContent, (await host.Client().PostAsync("api/groups/330/default-permissions/ACCOUNTANTS", null)).StatusCode);
        (await host.StubClient().PutAsync("authorization/groups/330/users/33", null)).EnsureSuccessStatusCode();

        var member = await Read(await host.Client(userId: 33).GetAsync("api/items/1"));
        var stranger = await Read(await host.Client(userId: 34).GetAsync("api/items/1"));

        // Assert.Equal on sequences checks order, so the member's permissions must come as Delete
        // then Read; the stranger gets an empty list.
        Assert.Equal(["Delete:False", "Read:True"], member.GetProperty("permissions").EnumerateArray()
            .Select(p => $"{p.GetProperty("action").GetString()}:{p.GetProperty("isAllowed").GetBoolean()}"));
        Assert.Empty(stranger.GetProperty("permissions").EnumerateArray());
    }

    [Fact]
    public async Task PropertyChanges_ArePublishedToTheServiceBus()
    {
        (await host.Client().PatchAsync("api/items/1", Patch("/name", "Desk 3.4"))).EnsureSuccessStatusCode();

        // The change arrives asynchronously, so the loop polls up to 50 times, 100 ms apart. A
        // default JsonElement has ValueKind Undefined, which FirstOrDefault also returns when
        // nothing matches, so the loop continues until the message is found.
        JsonElement message = default;
        for (int i = 0; i < 50 && message.ValueKind == JsonValueKind.Undefined; i++, await Task.Delay(100))
        {
            message = (await Read(await host.Client().GetAsync("api/items/changes"))).EnumerateArray()
                .FirstOrDefault(m => m.GetProperty("name").GetProperty("value").GetString() == "Desk 3.4");
        }

        // The message marks name as changed and price as unchanged, and carries company 1.
        Assert.Equal(JsonValueKind.Object, message.ValueKind);
        Assert.True(message.GetProperty("name").GetProperty("isChanged").GetBoolean());
        Assert.False(message.GetProperty("price").GetProperty("isChanged").GetBoolean());
        Assert.Equal(1, message.GetProperty("companyId").GetInt64());
    }

    [Fact]
    public async Task ServiceUpgrade_RunsEachUpgradeOnce_AndKeepsTheLastNumber()
    {
        // Without a token the call gets 401. The first run must perform exactly one upgrade,
        // numbered 1, and the second run none. This depends on no other test running the upgrade
        // first on the shared fixture.
        Assert.Equal(HttpStatusCode.Unauthorized, (await host.CreateClient().PostAsync("api/ServiceUpgrade", null)).StatusCode);
        var first = await Read(await host.Client().PostAsync("api/ServiceUpgrade", null));
        var second = await Read(await host.Client().PostAsync("api/ServiceUpgrade", null));

        var result = Assert.Single(first.EnumerateArray());
        Assert.Equal(1, result.GetProperty("number").GetInt64());
        Assert.Equal(nameof(Ralrevio.Esw.Base.Application.Upgrades.DefaultPermissionsServiceUpgrade), result.GetProperty("name").GetString());
        Assert.Empty(second.EnumerateArray());
        var table = host.Services.GetRequiredService<IAzureTableStorageService>();
        Assert.Equal(1, await table.GetValueAsync<long>("LastServiceUpgradeNumber"));
        Assert.True(await table.GetValueAsync<bool>("PermissionAdded_accountants_items_Read"));
    }

    [Fact]
    public async Task Blob_UploadLink_DownloadLink_AndDelete_WorkAgainstStorage()
    {
        var client = host.Client(userId: 36);
        // The returned URL is used directly with a plain HttpClient. Azure Blob Put Blob requires
        // the x-ms-blob-type header.
        var upload = await Read(await client.PostAsync("api/attachments/note.txt/upload-link", null));
        var put = new HttpRequestMessage(HttpMethod.Put, upload.GetProperty("url").GetString()) { Content = new StringContent("hello 3.6") };
        put.Headers.Add("x-ms-blob-type", "BlockBlob");
        (await new HttpClient().SendAsync(put)).EnsureSuccessStatusCode();

        var download = await Read(await client.GetAsync("api/attachments/note.txt/download-link"));
        // Blob names are scoped by company and user, as companies/1/users/36/note.txt. After
        // DELETE api/attachments, the download link answers 404.
        Assert.Equal("companies/1/users/36/note.txt", download.GetProperty("name").GetString());
        Assert.Equal("hello 3.6", await new HttpClient().GetStringAsync(download.GetProperty("url").GetString()));

        (await client.DeleteAsync("api/attachments")).EnsureSuccessStatusCode();
        Assert.Equal(HttpStatusCode.NotFound, (await client.GetAsync("api/attachments/note.txt/download-link")).StatusCode);
    }

    [Fact]
    public async Task TableSettings_AreSavedByAdmins_AndReadBack()
    {
        // Json("blue") sends the JSON string "blue". Admins may write a setting (204) and guests
        // may not (403), but guests can read it.
        Assert.Equal(HttpStatusCode.NoContent, (await host.Client(role: "Admin").PutAsync("api/settings/color", Json("blue"))).StatusCode);
        Assert.Equal(HttpStatusCode.Forbidden, (await host.Client(role: "Guest").PutAsync("api/settings/color", Json("red"))).StatusCode);

        Assert.Equal("blue", await host.Client(role: "Guest").GetStringAsync("api/settings/color"));

        var table = host.Services.GetRequiredService<IAzureTableStorageService>();
        // Writing Value straight into the table entity and reading "green" back shows the setting
        // is read from the table on each call.
        var entity = await table.GetEntityAsync<Microsoft.Azure.Cosmos.Table.DynamicTableEntity>("color");
        entity.Properties["Value"] = new Microsoft.Azure.Cosmos.Table.EntityProperty("green");
        await table.SaveEntityAsync(entity);
        Assert.Equal("green", await host.Client(role: "Guest").GetStringAsync("api/settings/color"));
    }

    [Fact]
    public async Task OtherServices_FreePartners_JoinedData_AndCanBeDeleted()
    {
        // Company 8 gets free partners 5 and 6 and invoice 7 with partner 5; invoice 9 belongs to
        // company 9.
        var stub = host.StubClient(companyId: 8);
        (await stub.PutAsync("data/partners/default/free", Json(new[] { new { id = 5 }, new { id = 6 } }))).EnsureSuccessStatusCode();
        (await stub.PutAsync("data/invoicing/invoices/7", Json(new { id = 7, partnerId = 5, total = 10 }))).EnsureSuccessStatusCode();
        (await host.StubClient(companyId: 9).PutAsync("data/invoicing/invoices/9", Json(new { id = 9 }))).EnsureSuccessStatusCode();
        var client = host.Client(companyId: 8);

        Assert.Equal([5, 6], (await Read(await client.GetAsync("api/partners/free"))).EnumerateArray().Select(p => p.GetInt64()));
        // Results follow the order of the keys. Key 7 carries the invoice JSON as a string. Key 8,
        // which does not exist, and key 9, which belongs to company 9, both come back with a null
        // value.
        var joined = (await Read(await client.GetAsync("api/joined/invoicing/invoices?keys=7&keys=8&keys=9"))).EnumerateArray().ToArray();
        Assert.Contains("\"partnerId\":5", joined[0].GetProperty("value").GetString());
        Assert.Equal([JsonValueKind.Null, JsonValueKind.Null], joined[1..].Select(j => j.GetProperty("value").ValueKind));
        Assert.False((await Read(await client.GetAsync("api/items/5/deletable"))).GetBoolean());
        Assert.True((await Read(await client.GetAsync("api/items/6/deletable"))).GetBoolean());

        // The free partners stay cached for the company.
        (await stub.PutAsync("data/partners/default/free", Json(new[] { new { id = 9 } }))).EnsureSuccessStatusCode();
        Assert.Equal([5, 6], (await Read(await client.GetAsync("api/partners/free"))).EnumerateArray().Select(p => p.GetInt64()));
    }

    [Fact]
    public async Task Context_UserAndClientApplication_FromTokenRouteAndBackupClaims()
    {
        // A Guest of company 4, user 39, calling with route application id 20 must give
        // isOwnerOrAdmin False. The generated object's values must come in the order company,
        // user, application.
        var context = await Read(await host.Client(companyId: 4, userId: 39, role: "Guest").GetAsync("api/apps/20/context"));

        Assert.Equal("4 39 user39@example.com False 20", string.Join(" ", context.GetProperty("companyId"), context.GetProperty("userId"),
            context.GetProperty("userEmail").GetString(), context.GetProperty("isOwnerOrAdmin").GetBoolean(), context.GetProperty("applicationId")));
        Assert.Equal("4 39 20", string.Join(" ", context.GetProperty("generated").EnumerateObject().Select(p => p.Value)));

        using var scope = host.Services.CreateScope();
        // In a scope without an HTTP request, the backup claims set here are what
        // IActiveUserInfoService reports.
        var backup = scope.ServiceProvider.GetRequiredService<IBackupClaimsProvider>();
        backup.SetCompanyIdClaim(5);
        backup.SetUserIdClaim(59);
        var user = scope.ServiceProvider.GetRequiredService<IActiveUserInfoService>();
        Assert.Equal((5, 59), (user.CompanyId, user.UserId));
    }

    [Fact]
    public async Task SecurityTest_AuthorizedNeedsAToken_UnauthorizedDoesNot()
    {
        // Without a token, only the authorized endpoint refuses; with one, it returns the token's
        // email.
        Assert.Equal(HttpStatusCode.Unauthorized, (await host.CreateClient().GetAsync("api/SecurityTest/authorized")).StatusCode);
        Assert.Equal(HttpStatusCode.OK, (await host.CreateClient().GetAsync("api/SecurityTest/unauthorized")).StatusCode);
        Assert.Equal("user310@example.com", (await Read(await host.Client(userId: 310).GetAsync("api/SecurityTest/authorized"))).GetProperty("email").GetString());
    }

    [Theory]
    [InlineData("en-US", "Item Price")]
    [InlineData("sk-SK", "Položka Cena")]
    public async Task Translations_FollowTheRequestCulture(string culture, string expected)
    {
        // No token is needed; the culture query value alone picks English or Slovak texts.
        var texts = await Read(await host.CreateClient().GetAsync($"api/texts?culture={culture}"));

        Assert.Equal(expected, $"{texts.GetProperty("itemTitle").GetString()} {texts.GetProperty("priceLabel").GetString()}");
    }

    [Fact]
    public void EmailClient_IsRegisteredWithTheConfiguredApi()
        => Assert.Equal("http://127.0.0.1:5306/emails", host.Services.GetRequiredService<EmailSenderClient>().Settings.Url);
}
