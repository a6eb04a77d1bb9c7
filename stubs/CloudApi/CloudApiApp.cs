// Stand-in for the product's cloud API, used by the desktop clients (part 004, routes under
// /companies/{companyId}) and the FileCloud client (part 005, routes under /subscriptions). It keeps
// its state in memory (CloudApiStore), computes every answer from the requests, and keeps document
// contents in Azurite, handing out SAS addresses (BlobStorage). The signed-in user is the
// configured "CurrentUser"; there is no sign-in service here. Licences always answer the free,
// unpaid package.
using System.Text.Json.Nodes;

namespace CloudApi;

public static class CloudApiApp
{
    /// <summary>
    /// Builds the stand-in. <paramref name="urls"/> and <paramref name="storageConnectionString"/>
    /// override the configured "Urls" and "StorageConnectionString"; "SeedFile" names a JSON file
    /// of users, companies and their data loaded at start.
    /// </summary>
    public static WebApplication Build(string[] args, string? urls = null, string? storageConnectionString = null)
    {
        var builder = WebApplication.CreateBuilder(new WebApplicationOptions { Args = args, ContentRootPath = AppContext.BaseDirectory });
        if (urls != null) builder.WebHost.UseUrls(urls);
        var config = builder.Configuration;
        var connectionString = storageConnectionString ?? config["StorageConnectionString"]
            ?? throw new InvalidOperationException("StorageConnectionString is not set.");
        var blobs = new BlobStorage(connectionString, TimeSpan.FromMinutes(config.GetValue("SharedAccessExpiryTimeInMinutes", 60)));
        var user = new CloudUser { Id = config.GetValue("CurrentUser:Id", 1L), Email = config["CurrentUser:Email"] ?? "owner@example.test" };
        var store = new CloudApiStore(blobs, user, config.GetValue("ExportPageSize", 100));
        builder.Services.AddSingleton(store);

        var seedFile = config["SeedFile"];
        if (!string.IsNullOrEmpty(seedFile))
            store.Seed(JsonNode.Parse(File.ReadAllText(Path.Combine(AppContext.BaseDirectory, seedFile)))!);

        var app = builder.Build();
        app.Use(async (http, next) =>
        {
            try
            {
                if (store.CurrentUser.Deleted && !http.Request.Path.StartsWithSegments("/shared"))
                    throw new ApiError(401, $"User {store.CurrentUser.Id} has been deleted.");
                await next(http);
            }
            catch (ApiError error) when (!http.Response.HasStarted)
            {
                var result = error.Field != null
                    ? Results.ValidationProblem(new Dictionary<string, string[]> { [error.Field] = [error.Message] })
                    : Results.Json(new { message = error.Message }, statusCode: error.Status);
                await result.ExecuteAsync(http);
            }
        });
        CompanyRoutes.Map(app);
        SubscriptionRoutes.Map(app);
        return app;
    }

    /// <summary>Starts the stand-in on 127.0.0.1 with a free port and no seed data (for tests); see <see cref="BaseAddress"/>.</summary>
    public static async Task<WebApplication> StartAsync(string storageConnectionString)
    {
        var app = Build(["--SeedFile="], "http://127.0.0.1:0", storageConnectionString);
        await app.StartAsync();
        return app;
    }

    public static Uri BaseAddress(this WebApplication app) => new(app.Urls.First());

    public static CloudApiStore Store(this WebApplication app) => app.Services.GetRequiredService<CloudApiStore>();
}
