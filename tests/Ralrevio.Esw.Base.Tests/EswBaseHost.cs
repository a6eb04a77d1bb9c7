using System.Net.Http.Headers;
using System.Security.Claims;
using EswServices;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Hosting;
using Microsoft.AspNetCore.Mvc.Testing;
using Ralrevio.AspNetCore.Authorization;

namespace Ralrevio.Esw.Base.Tests;

/// <summary>
/// The example host (examples/EswBase) in memory, with the stand-in stubs/EswServices started
/// in-process on a free port, a SQLite file of its own and unique Azurite container and table.
/// </summary>
public sealed class EswBaseHost : WebApplicationFactory<Program>, IAsyncLifetime
{
    public const string Secret = "example-eswbase-jwt-secret-at-least-32-bytes-long";

    /// <summary>
    /// Twelve hex characters of a new GUID, shared by the file, container and table names to keep
    /// separate fixtures apart; the table name has no hyphen because Azure table names take only
    /// letters and digits.
    /// </summary>
    private readonly string _id = Guid.NewGuid().ToString("N")[..12];
    private WebApplication _stub = null!;

    public string StubUrl { get; private set; } = "";

    public string DatabasePath => Path.Combine(Path.GetTempPath(), $"eswbase-{_id}.db");

    public string TableName => $"eswbase{_id}";

    public async Task InitializeAsync()
    {
        _stub = EswServicesApp.Build([], "http://127.0.0.1:0", Secret);
        await _stub.StartAsync();
        StubUrl = _stub.Urls.First();
    }

    protected override void ConfigureWebHost(IWebHostBuilder builder)
    {
        builder.UseSetting("Database:Path", DatabasePath);
        builder.UseSetting("AzureBlobStorage:ContainerName", $"eswbase-{_id}");
        builder.UseSetting("AzureTableStorage:TableName", TableName);
        foreach (var (service, path) in new[] { ("authorization", "authorization"), ("partners", "data/partners"), ("invoicing", "data/invoicing"), ("warehouses", "data/warehouses") })
        {
            builder.UseSetting($"ServiceDiscovery:Services:{service}:Url", $"{StubUrl}/{path}");
        }
    }

    public static string Token(long companyId, long userId, string role = "Admin") =>
        JwtAuthorizationHelper.CreateJwtTokenFromClaims(
            [new Claim("company_id", companyId.ToString()), new Claim("user_id", userId.ToString()),
             new Claim("user_role", role), new Claim("email", $"user{userId}@example.com")], Secret);

    /// <summary>Client of the example host signed in as the user.</summary>
    public HttpClient Client(long companyId = 1, long userId = 3, string role = "Admin")
    {
        var client = CreateClient();
        client.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("Bearer", Token(companyId, userId, role));
        return client;
    }

    /// <summary>Client of the stand-in, for a test's own calls (its data and its records).</summary>
    public HttpClient StubClient(long companyId = 1, long userId = 3)
    {
        var client = new HttpClient { BaseAddress = new Uri(StubUrl) };
        client.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("Bearer", Token(companyId, userId));
        return client;
    }

    async Task IAsyncLifetime.DisposeAsync()
    {
        await base.DisposeAsync();
        await _stub.DisposeAsync();
        // Pooled SQLite connections keep the file open, so the pools are cleared before
        // File.Delete.
        Microsoft.Data.Sqlite.SqliteConnection.ClearAllPools();
        File.Delete(DatabasePath);
    }
}
