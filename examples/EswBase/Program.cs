// Short example host of part 003 (Ralrevio.Esw.Base): a product web service wired with the
// library's DI extensions, plus the registrations none of them make. The other services it calls
// (licence server, permissions, partners, data services) are the stand-in stubs/EswServices;
// blobs and tables are Azurite; the service bus is MassTransit's in-memory transport.
using EswBaseExample;
using MassTransit;
using MediatR;
using Microsoft.AspNetCore.Authentication.JwtBearer;
using Microsoft.Azure.Cosmos.Table;
using Microsoft.Data.Sqlite;
using Microsoft.Extensions.Options;
using Microsoft.IdentityModel.Tokens;
using Ralrevio.AspNetCore.Authorization;
using Ralrevio.AspNetCore.ServiceDiscovery;
using Ralrevio.Esw.Base.Application.Config;
using Ralrevio.Esw.Base.Application.LicenseHandlers;
using Ralrevio.Esw.Base.Application.LicenseHandlers.Invoicing;
using Ralrevio.Esw.Base.Application.Pipelines;
using Ralrevio.Esw.Base.Application.Queries.Pipelines;
using Ralrevio.Esw.Base.Application.Services;
using Ralrevio.Esw.Base.Application.Services.Cache;
using Ralrevio.Esw.Base.Application.Upgrades;
using Ralrevio.Esw.Base.Config;
using Ralrevio.Esw.Base.Infrastructure;
using Ralrevio.Esw.Base.Providers.Permissions;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Esw.Base.Services.DefaultPermissions;
using Ralrevio.KORM;
using Ralrevio.Utils;
using System.Security.Claims;
using System.Text;
using CommandCompanyBehavior = Ralrevio.Esw.Base.Application.Commands.Pipelines.ValidateCompanyPermissionPipelineBehavior<EswBaseExample.PatchItemCommand, EswBaseExample.ItemDto>;

var builder = WebApplication.CreateBuilder(args);
var services = builder.Services;
var config = builder.Configuration;
var environment = builder.Environment;

// The library's extensions, as a product service calls them.
services.AddHttpContextAccessor();
services.AddClaimsProviderWithBackup();
services.AddBaseServices(environment, config);
services.AddResourceProvider();
services.AddJoinedData();
services.AddApiJwtAuthorization(Program.Scheme);
// The callback adds the example's two licence handler types, both scoped, to this same collection
// when the extension invokes it.
services.AddLicenseHandlers(environment, config, () => services
    .AddScoped<ICommandPropertyValidationLicenseHandler, CommandPropertyValidationLicenseHandler>()
    .AddScoped<DaysValidLicenseHandler>());
// Controllers accept JSON Patch input, matching the JsonPatchDocument<Item> that PatchItemCommand
// carries. The upgrade callback adds DefaultPermissionsServiceUpgrade to the service upgrades.
services.AddControllersWithJsonPatch()
    .AddBaseControllers()
    .AddServiceUpgrade(upgrades => upgrades.AddServiceUpgrade<DefaultPermissionsServiceUpgrade>(1));
// Maps Item, the entity type of the patch handler's EntityPropertiesChangeNotification, to
// ItemChangedMessage. The empty list adds no extra AutoMapper profiles.
services.AddEntityPropertiesChangeNotificationHandler(
    mapper => mapper.RegisterServiceBusMessageMapping<Item, ItemChangedMessage>(), new List<AutoMapper.Profile>());
// The base name must match the namespace and name of the Texts resources embedded in this
// assembly. ItemTexts is the class configured with them.
services.AddTranslations("EswBaseExample.Resources.Texts", typeof(Program).Assembly)
    .ConfigureTranslations<ItemTexts>()
    .ConfigureRequestLocalizationOptions(config);
services.AddHttpClient(Options.DefaultName).AddResiliencyPolicyHandler(config);
services.AddEmailService(config);

// Registrations none of the extensions make.
var jwtSection = config.GetSection("ApiJwtAuthorization");
// The section is read twice. This bound instance is needed at once for the signing key, while
// Configure also exposes the same section as IOptions<ApiJwtAuthorizationOptions>.
var jwtOptions = config.GetSection<ApiJwtAuthorizationOptions>("ApiJwtAuthorization");
services.AddSingleton(jwtOptions).Configure<ApiJwtAuthorizationOptions>(jwtSection);
// The scheme name serves as the default authentication scheme and as the key for finding the
// secret. First throws InvalidOperationException when the JwtBearer options are built if no
// configured scheme has that name.
services.AddAuthentication(Program.Scheme).AddJwtBearer(Program.Scheme, o =>
{
    // Keeps claim types exactly as they appear in the token, instead of mapping them to the long
    // ClaimTypes URIs.
    o.MapInboundClaims = false;
    // Signatures are checked against the UTF-8 bytes of the shared secret. Issuer and audience are
    // not checked, while the default lifetime check still applies.
    o.TokenValidationParameters = new TokenValidationParameters
    {
        IssuerSigningKey = new SymmetricSecurityKey(Encoding.UTF8.GetBytes(
            jwtOptions.Schemes.First(s => s.SchemeName == Program.Scheme).JwtSecret!)),
        ValidateIssuer = false,
        ValidateAudience = false,
    };
    // Tells the licence handlers which scheme signed the user in.
    o.Events = new JwtBearerEvents
    {
        OnTokenValidated = c =>
        {
            ((ClaimsIdentity)c.Principal!.Identity!).AddClaim(new Claim(Claims.AuthSchemeName, Program.Scheme));
            return Task.CompletedTask;
        },
    };
});
// Each Configure binds a configuration section to the options type read by the service registered
// in the same chain.
services.Configure<ServiceDiscoveryOptions>(config.GetSection("ServiceDiscovery"))
    .AddSingleton<IServiceDiscoveryProvider, ServiceDiscoveryProvider>();
// AddDistributedMemoryCache supplies an in-process IDistributedCache, so cached entries live only
// as long as this process.
services.AddDistributedMemoryCache()
    .AddScoped<IFreePartnersCacheService, FreePartnersCacheService>();
services.Configure<AzureBlobStorageOptions>(config.GetSection("AzureBlobStorage"))
    .AddSingleton<IAzureBlobStorageService, AzureBlobStorageService>();
services.Configure<AzureTableStorageOptions>(config.GetSection("AzureTableStorage"))
    .AddSingleton<IAzureTableStorageService, AzureTableStorageService>();
services.Configure<ClientApplicationInfoOptions>(config.GetSection("ClientApplicationInfo"))
    .AddScoped<IRouteService, RouteService>()
    .AddScoped<IClientApplicationInfoService, ClientApplicationInfoService>();
services.Configure<ConnectedServicesOptions>(config.GetSection("ConnectedServices"))
    .AddScoped<ICanRecordBeDeletedInfoService, CanRecordBeDeletedInfoService>();
// Permissions and default permissions are registered as plain instances, not IOptions, so
// consumers receive them directly. PermissionsResourceProviderHandler is transient because
// AddHttpMessageHandler resolves a new instance each time the factory builds the named client's
// handler chain.
services.AddSingleton(config.GetSection<PermissionsOptions>("Permissions"))
    .AddSingleton(config.GetSection<DefaultPermissionsOptions>("DefaultPermissions"))
    .AddScoped<IPermissionResourcePathProvider, PermissionResourcePathProvider>()
    .AddScoped<IPermissionsProvider, PermissionsProvider>()
    .AddScoped<IDefaultPermissionsService, DefaultPermissionsService>()
    .AddTransient<PermissionsResourceProviderHandler>()
    .AddHttpClient(PermissionsResourceProviderHandler.HttpClientName)
    .AddHttpMessageHandler<PermissionsResourceProviderHandler>();

// KORM over the SQLite file made from schema.sql.
var database = new SqliteConnectionStringBuilder
{
    DataSource = Path.GetFullPath(config["Database:Path"]!, environment.ContentRootPath),
};
// A relative Database:Path is resolved against the content root and an absolute one is kept; for
// example, data/items.db under /app becomes /app/data/items.db. The builder is a singleton shared
// by CreateStores and the patch handler, while each scope gets its own KORM Database on a new
// connection.
services.AddSingleton(database)
    .AddScoped<IDatabase>(_ => new Database(new SqliteConnection(database.ConnectionString)));

// MediatR with the library's pipeline behaviours; MassTransit in memory.
services.AddMediatR(typeof(Program).Assembly)
    .AddTransient(typeof(IPipelineBehavior<,>), typeof(PermissionsPipelineBehaviour<,>))
    .AddTransient(typeof(IPipelineBehavior<,>), typeof(ValidateCompanyPermissionPipelineBehavior<,>))
    .AddTransient<IPipelineBehavior<PatchItemCommand, ItemDto>, CommandCompanyBehavior>()
    .AddTransient<IPipelineBehavior<GetItemsQuery, IEnumerable<ItemDto>>,
        ValidateCompanyPermissionPipelineBehaviorMultipleResource<GetItemsQuery, ItemDto>>();
// ItemChanges is a singleton, so every ItemChangedConsumer instance fills one queue.
// ConfigureEndpoints creates a receive endpoint for each added consumer, and the in-memory
// transport keeps all messages inside this process.
services.AddSingleton<ItemChanges>().AddMassTransit(bus =>
{
    bus.AddConsumer<ItemChangedConsumer>();
    bus.UsingInMemory((context, cfg) => cfg.ConfigureEndpoints(context));
});

var app = builder.Build();
// Stores are created before the app starts listening, so the first request already finds the
// database file and the table.
CreateStores(app);
// Localization runs first so the request culture is set before anything reads ItemTexts.
// Authentication must come before authorization so the user is known when policies are checked.
app.UseRequestLocalization();
app.UseAuthentication();
app.UseAuthorization();
app.MapControllers();
app.Run();

// The database file and the settings table are made when missing.
static void CreateStores(WebApplication app)
{
    var database = app.Services.GetRequiredService<SqliteConnectionStringBuilder>();
    // The schema runs only when the file is missing. An existing file is used as it is, whatever
    // tables it holds.
    if (!File.Exists(database.DataSource))
    {
        using var connection = new SqliteConnection(database.ConnectionString);
        connection.Open();
        using var command = connection.CreateCommand();
        // schema.sql is read from the build output directory, not the content root, and all of its
        // statements run in this one command.
        command.CommandText = File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "schema.sql"));
        command.ExecuteNonQuery();
    }

    var table = app.Services.GetRequiredService<IOptions<AzureTableStorageOptions>>().Value;
    // CreateIfNotExists lets this step run on every start. A connection string that Parse rejects
    // throws here, and startup stops.
    CloudStorageAccount.Parse(table.ConnectionString).CreateCloudTableClient()
        .GetTableReference(table.TableName).CreateIfNotExists();
}

public partial class Program
{
    /// <summary>Authentication scheme the library's controllers and licence handlers name.</summary>
    public const string Scheme = "JwtAuthorization";
}
