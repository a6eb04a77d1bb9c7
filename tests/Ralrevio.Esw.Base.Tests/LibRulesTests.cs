/*
 * Pins the behaviour of shared library pieces against real infrastructure: an in-memory SQLite
 * database for the query builder, the JsonWebTokenHandler for issued tokens, and a live Kestrel
 * host for the controller base. The query tests each open their own seeded database, so rows never
 * leak between tests. The controller test starts a real server on a free port and checks the
 * status code each thrown exception produces.
 */
using System.Net;
using System.Security.Claims;
using System.Text;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Hosting;
using Microsoft.AspNetCore.Hosting.Server;
using Microsoft.AspNetCore.Hosting.Server.Features;
using Microsoft.AspNetCore.Mvc;
using Microsoft.Data.Sqlite;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.IdentityModel.JsonWebTokens;
using Microsoft.IdentityModel.Tokens;
using Ralrevio.AspNetCore;
using Ralrevio.AspNetCore.Authorization;
using Ralrevio.AspNetCore.Exceptions;
using Ralrevio.AspNetCore.Net;
using Ralrevio.KORM;

namespace Ralrevio.Esw.Base.Tests;

/// <summary>
/// Rules of the maker's lib/ packages that part 003 rests on: KORM query, JWT helper, exception to status.
/// </summary>
public class LibRulesTests
{
    /// <summary>
    /// Property names match the Items columns one to one, because rows are mapped onto this class
    /// by column name; IsDeleted is read from an INTEGER column holding 0 or 1.
    /// </summary>
    public class Resource
    {
        public long Id { get; set; }
        public long CompanyId { get; set; }
        public bool IsDeleted { get; set; }
        public string? Name { get; set; }
    }

    /// <summary>
    /// An in-memory SQLite database exists only while its connection stays open, so the open
    /// connection is handed to Database, and disposing that Database ends the data. The seed rows
    /// are (1, company 7, live, "first"), (2, company 7, deleted, NULL) and (3, company 8, live,
    /// "x").
    /// </summary>
    private static Database SeededDatabase()
    {
        var connection = new SqliteConnection("Data Source=:memory:");
        connection.Open();
        using (var command = connection.CreateCommand())
        {
            command.CommandText = """
                CREATE TABLE Items (Id INTEGER PRIMARY KEY, CompanyId INTEGER NOT NULL, IsDeleted INTEGER NOT NULL, Name TEXT NULL);
                INSERT INTO Items VALUES (1, 7, 0, 'first'), (2, 7, 1, NULL), (3, 8, 0, 'x');
                """;
            command.ExecuteNonQuery();
        }
        return new Database(connection);
    }

    [Fact]
    public void Korm_FirstOrDefault_ReadsRowByCapturedValue_AndMapsColumns()
    {
        using var database = SeededDatabase();
        // The filter reads a member of a captured object, so the expression must evaluate that
        // member to its value, 2, instead of treating it as a column.
        var request = new { Id = 2L };

        Resource? resource = database.Query<Resource>().From("Items").FirstOrDefault(x => x.Id == request.Id);

        Assert.NotNull(resource);
        Assert.Equal(7, resource.CompanyId);
        Assert.True(resource.IsDeleted);
        Assert.Null(resource.Name);
    }

    [Fact]
    public void Korm_FirstOrDefault_CombinesConditions_AndChecksNull()
    {
        using var database = SeededDatabase();
        long companyId = 7;

        var query = database.Query<Resource>().From("Items");

        // Company 7 with a null name matches only row 2, which needs the null comparison to become
        // IS NULL, since "= NULL" matches nothing in SQL.
        Assert.Equal(2, query.FirstOrDefault(x => x.CompanyId == companyId && x.Name == null)!.Id);
        // No row has an Id above 5, so only the company-8 row 3 satisfies the OR.
        Assert.Equal(3, query.FirstOrDefault(x => x.CompanyId != companyId || x.Id > 5)!.Id);
        // Live, named and company at most 7 leaves row 1.
        Assert.Equal(1, query.FirstOrDefault(x => !x.IsDeleted && x.Name != null && x.CompanyId <= companyId)!.Id);
    }

    [Fact]
    public void Korm_FirstOrDefault_ReturnsNullWhenNothingMatches_AndTakesValuesAsParameters()
    {
        using var database = SeededDatabase();
        // Compared as a plain value this string matches no row; the null result shows it was bound
        // as a parameter and not spliced into the SQL text.
        string name = "x' OR '1'='1";

        Assert.Null(database.Query<Resource>().From("Items").FirstOrDefault(x => x.Id == 42));
        Assert.Null(database.Query<Resource>().From("Items").FirstOrDefault(x => x.Name == name));
    }

    [Fact]
    public async Task Jwt_CreateJwtTokenFromClaims_SignsClaimsWithHs256()
    {
        // The IdentityModel library rejects HMAC-SHA256 keys shorter than 256 bits, so both keys
        // in this test are at least 32 UTF-8 bytes.
        const string secret = "a-secret-of-at-least-thirty-two-characters";
        var claims = new[] { new Claim("company_id", "5"), new Claim("user_id", "9") };

        string token = JwtAuthorizationHelper.CreateJwtTokenFromClaims(claims, secret);

        var handler = new JsonWebTokenHandler();
        Assert.Equal(SecurityAlgorithms.HmacSha256, handler.ReadJsonWebToken(token).Alg);
        TokenValidationResult valid = await handler.ValidateTokenAsync(token, Parameters(secret));
        Assert.True(valid.IsValid);
        Assert.Equal("5", valid.ClaimsIdentity.FindFirst("company_id")?.Value);
        Assert.Equal("9", valid.ClaimsIdentity.FindFirst("user_id")?.Value);

        // The same token checked against a different key fails signature validation.
        TokenValidationResult forged = await handler.ValidateTokenAsync(token, Parameters("another-secret-of-thirty-two-characters"));
        Assert.False(forged.IsValid);

        // Issuer and audience checks are off, so the outcome turns on the signing key.
        static TokenValidationParameters Parameters(string key) => new()
        {
            IssuerSigningKey = new SymmetricSecurityKey(Encoding.UTF8.GetBytes(key)),
            ValidateIssuer = false,
            ValidateAudience = false,
        };
    }

    [Theory]
    [InlineData(HttpStatusCode.NotFound, typeof(NotFoundException))]
    [InlineData(HttpStatusCode.Forbidden, typeof(ResourceIsForbiddenException))]
    [InlineData(HttpStatusCode.PaymentRequired, typeof(PaymentRequiredException))]
    [InlineData(HttpStatusCode.InternalServerError, typeof(HttpRequestException))]
    public void ThrowIfNotSuccessStatusCode_TurnsStatusIntoException(HttpStatusCode status, Type expected)
    {
        // A success status must pass without throwing before each failure status is tried.
        new HttpResponseMessage(HttpStatusCode.OK).ThrowIfNotSuccessStatusCode();

        Exception exception = Assert.ThrowsAny<Exception>(() => new HttpResponseMessage(status).ThrowIfNotSuccessStatusCode());

        // IsType requires the exact type, so a subclass of the expected exception would fail here.
        Assert.IsType(expected, exception);
    }

    [Fact]
    public async Task ApiBaseController_AnswersApiExceptionsWithTheirStatus()
    {
        var builder = WebApplication.CreateBuilder();
        // Port 0 lets the operating system choose a free port, and the real address is read back
        // from the server features after StartAsync.
        builder.WebHost.UseUrls("http://127.0.0.1:0");
        // Registers the test assembly as an application part so ThrowingController is discovered.
        builder.Services.AddControllers().AddApplicationPart(typeof(ThrowingController).Assembly);
        await using var app = builder.Build();
        app.MapControllers();
        await app.StartAsync();
        string address = app.Services.GetRequiredService<IServer>().Features.Get<IServerAddressesFeature>()!.Addresses.First();
        using var client = new HttpClient { BaseAddress = new Uri(address) };

        // The api/Throwing prefix is not on ThrowingController, which adds only {kind}, so it
        // comes from ApiBaseController.
        Assert.Equal(HttpStatusCode.OK, (await client.GetAsync("api/Throwing/none")).StatusCode);
        HttpResponseMessage notFound = await client.GetAsync("api/Throwing/notfound");
        Assert.Equal(HttpStatusCode.NotFound, notFound.StatusCode);
        // The 404 body carries the exception's message.
        Assert.Contains("missing", await notFound.Content.ReadAsStringAsync());
        Assert.Equal(HttpStatusCode.Forbidden, (await client.GetAsync("api/Throwing/forbidden")).StatusCode);
        Assert.Equal(HttpStatusCode.PaymentRequired, (await client.GetAsync("api/Throwing/payment")).StatusCode);
        // An exception outside the API family becomes a 500.
        Assert.Equal(HttpStatusCode.InternalServerError, (await client.GetAsync("api/Throwing/other")).StatusCode);
    }
}

/// <summary>
/// Controller on the maker's base, throwing the exception named in the route.
/// </summary>
public class ThrowingController : ApiBaseController
{
    /// <summary>
    /// Each known kind throws from inside the switch expression, and any other value, such as
    /// "none", answers 200.
    /// </summary>
    [HttpGet("{kind}")]
    public ActionResult Get(string kind) => kind switch
    {
        "notfound" => throw new NotFoundException("missing"),
        "forbidden" => throw new ResourceIsForbiddenException(),
        "payment" => throw new PaymentRequiredException(),
        "other" => throw new InvalidOperationException(),
        _ => Ok(),
    };
}
