/*
 * Checks how the base library decides whether a request must pass a licence check, reads the
 * signed-in user and retries outgoing HTTP calls, plus several small helper mappings. The licence
 * tests build a fresh service provider per case with Services, then attach a request with
 * SetRequest before resolving anything that reads the current HttpContext. That order matters,
 * because the services read the header and claims from whatever context the accessor holds when
 * they are called. The retry test drives named HttpClients through a scripted message handler and
 * counts how many calls reached it.
 */
using System.Net;
using System.Security.Claims;
using Microsoft.AspNetCore.Hosting;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.FileProviders;
using Ralrevio.Esw.Base.ActionFilters;
using Ralrevio.Esw.Base.Application.Config;
using Ralrevio.Esw.Base.Helpers;
using Ralrevio.Esw.Base.Extensions;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Esw.Base.Services.License;
using Ralrevio.Esw.Contracts.Company.Enums;
using Ralrevio.Tasks.Application.Services;

namespace Ralrevio.Esw.Base.Tests;

/// <summary>
/// Rules that part 003 rests on: licence check decisions, user claims, retry policy, helpers.
/// </summary>
public class EswBaseRuleTests
{
    /// <summary>
    /// Minimal host environment in which only EnvironmentName varies per test, and the file
    /// providers are NullFileProvider so nothing touches disk.
    /// </summary>
    private class Environment : IWebHostEnvironment
    {
        public string EnvironmentName { get; set; } = "Production";
        public string ApplicationName { get; set; } = "";
        public string WebRootPath { get; set; } = "";
        public IFileProvider WebRootFileProvider { get; set; } = new NullFileProvider();
        public string ContentRootPath { get; set; } = "";
        public IFileProvider ContentRootFileProvider { get; set; } = new NullFileProvider();
    }

    /// <summary>
    /// Builds an isolated container from in-memory settings, where null settings become an empty
    /// collection. The environment name and the settings are what let AddShouldCheckLicenseService
    /// pick its implementation, as the IsDevlab case below shows.
    /// </summary>
    private static IServiceProvider Services(string environment, Dictionary<string, string?>? settings = null)
    {
        var config = new ConfigurationBuilder().AddInMemoryCollection(settings ?? []).Build();
        return new ServiceCollection().AddHttpContextAccessor()
            .Configure<LicenseClearanceOptions>(config.GetSection("LicenseClearance"))
            .AddScoped<ILicenseClearanceService, LicenseClearanceService>()
            .AddShouldCheckLicenseService(new Environment { EnvironmentName = environment }, config)
            .BuildServiceProvider();
    }

    /// <summary>
    /// Replaces the accessor's context with one carrying the product in the ApplicationType header
    /// and one feature_flag claim per flag. The identity gets the authentication type "test", so it
    /// counts as authenticated.
    /// </summary>
    private static void SetRequest(IServiceProvider services, string product, params string[] featureFlags)
    {
        var context = new DefaultHttpContext();
        context.Request.Headers["ApplicationType"] = product;
        context.User = new ClaimsPrincipal(new ClaimsIdentity(featureFlags.Select(f => new Claim("feature_flag", f)), "test"));
        services.GetRequiredService<IHttpContextAccessor>().HttpContext = context;
    }

    /// <summary>
    /// In each row, environment, product header and flags go in, and the expected
    /// ShouldCheckLicense result comes out.
    /// </summary>
    [Theory]
    [InlineData("Production", "26", new[] { "LimitedUsersPackage" }, true)]
    [InlineData("Production", "0", new[] { "UnlimitedLicense" }, true)] // production ignores the unlimited flag
    [InlineData("Development", "0", new string[0], true)]
    public void ShouldCheckLicense_DependsOnProductFlagsAndEnvironment(string environment, string product, string[] flags, bool expected)
    {
        var services = Services(environment);
        SetRequest(services, product, flags);

        Assert.Equal(expected, services.GetRequiredService<IShouldCheckLicenseService>().ShouldCheckLicense());
    }

    [Fact]
    public void ShouldCheckLicense_DevlabSettingSelectsTheTestingRules_AndClearanceNeedsTheSecretsHash()
    {
        // Any environment with IsDevlab set to true resolves the testing implementation instead of
        // the normal one.
        Assert.IsType<TestingShouldCheckLicenseService>(Services("Production", new() { ["IsDevlab"] = "true" }).GetRequiredService<IShouldCheckLicenseService>());

        // Without a configured secret, an empty LicenseClearance header grants nothing.
        var withoutSecret = Services("Production");
        SetRequest(withoutSecret, "0");
        withoutSecret.GetRequiredService<IHttpContextAccessor>().HttpContext!.Request.Headers["LicenseClearance"] = "";
        // Here the header carries the configured secret in plain text and is still refused,
        // because clearance expects the secret's hash rather than the secret itself.
        var withSecret = Services("Production", new() { ["LicenseClearance:Secret"] = "s3cret" });
        SetRequest(withSecret, "0");
        withSecret.GetRequiredService<IHttpContextAccessor>().HttpContext!.Request.Headers["LicenseClearance"] = "s3cret";

        Assert.False(withoutSecret.GetRequiredService<ILicenseClearanceService>().HasLicenseClearance());
        Assert.False(withSecret.GetRequiredService<ILicenseClearanceService>().HasLicenseClearance());
    }

    [Fact]
    public void CommonLicenseFilter_RefusesAHandlerTypeWithoutTheHandlerInterface()
    {
        // The filter constructor rejects any type that does not implement the generic handler
        // interface. The message names it with its arity suffix, and the exception points at the
        // licenseHandlerType parameter.
        var error = Assert.Throws<ArgumentException>(() => new CommonLicenseRestrictionFilter(typeof(string)));

        Assert.Contains("ILicenseHandlerBase`1", error.Message);
        Assert.Equal("licenseHandlerType", error.ParamName);
    }

    [Fact]
    public void ActiveUser_WithoutCompanyOrRole_IsRefused()
    {
        // The identity has only a user_id claim: UserId parses to 3, but reading the company or
        // checking the role throws instead of returning a default.
        var user = new ActiveUserInfoService(new ClaimsPrincipal(new ClaimsIdentity([new Claim("user_id", "3")])));

        Assert.Equal(3, user.UserId);
        Assert.Contains("company_id", Assert.Throws<UnauthorizedAccessException>(() => user.CompanyId).Message);
        Assert.Throws<UnauthorizedAccessException>(() => user.IsCompanyOwnerOrAdmin());
    }

    /// <summary>
    /// Scripted primary handler that answers with the given codes in order and keeps repeating the
    /// last one. For three codes, calls 0, 1 and 2 get 503, 404 and 200, and a fourth call would
    /// get 200 again through Math.Min.
    /// </summary>
    private class Answers(params HttpStatusCode[] codes) : DelegatingHandler
    {
        /// <summary>
        /// Incremented on each send, so after the requests it equals the number of attempts that
        /// reached the handler.
        /// </summary>
        public int Calls;

        protected override Task<HttpResponseMessage> SendAsync(HttpRequestMessage request, CancellationToken cancellationToken)
            => Task.FromResult(new HttpResponseMessage(codes[Math.Min(Calls++, codes.Length - 1)]));
    }

    [Fact]
    public async Task ResiliencyPolicy_RetriesTransientErrorsAndNotFound_UpToTheConfiguredCount()
    {
        // A retry count of 2 allows up to three attempts, and the 1 ms first wait keeps the
        // exponential back-off short.
        var config = new ConfigurationBuilder().AddInMemoryCollection(new Dictionary<string, string?>
        {
            ["HttpResiliencyPolicy:RetryCount"] = "2",
            ["HttpResiliencyPolicy:FirstExponentialWaitTimeInMilliseconds"] = "1",
        }).Build();
        var answers = new Answers(HttpStatusCode.ServiceUnavailable, HttpStatusCode.NotFound, HttpStatusCode.OK);
        var refusals = new Answers(HttpStatusCode.PaymentRequired);
        var services = new ServiceCollection();
        services.AddHttpClient("a").AddResiliencyPolicyHandler(config).ConfigurePrimaryHttpMessageHandler(() => answers);
        services.AddHttpClient("b").AddResiliencyPolicyHandler(config).ConfigurePrimaryHttpMessageHandler(() => refusals);
        var factory = services.BuildServiceProvider().GetRequiredService<IHttpClientFactory>();

        Assert.Equal(HttpStatusCode.OK, (await factory.CreateClient("a").GetAsync("http://127.0.0.1/")).StatusCode);
        Assert.Equal(HttpStatusCode.PaymentRequired, (await factory.CreateClient("b").GetAsync("http://127.0.0.1/")).StatusCode);
        // Client a retried 503 and 404 before getting 200, giving 3 calls. Client b got 402, which
        // is not retried, giving 1 call.
        Assert.Equal((3, 1), (answers.Calls, refusals.Calls));
    }

    [Fact]
    public void Helpers_TrustPayCodes_Hash_StoragePaths_VatPayer_Formats()
    {
        // Payment response codes map to fixed descriptions, and only some codes count as fatal.
        Assert.Equal("Pick up card", TrustPayResponseHelper.GetTransactionResponseDescription("04"));
        Assert.Equal("Not finished yet", TrustPayResponseHelper.GetTransactionResponseDescription("-1"));
        Assert.True(TrustPayResponseHelper.IsFatalStatusCode("43"));
        Assert.False(TrustPayResponseHelper.IsFatalStatusCode("00"));

        // Pins the exact hash output for a fixed input, so any change to the hashing scheme breaks
        // this test.
        Assert.Equal("2bb1b87d13acad6621975845e70f331de99e587ba9d7a8235e210fccde5a0411", System.Security.Cryptography.Cryptography.GetHash("secret"));
        // The storage path nests the company id, then the user segment, then the file name.
        Assert.Equal("companies/42/users/7/report.pdf",
            new ExportRalrevioStoragePathService().GetFilePath(42, new ExportPathSegment { UserId = 7 }, "report.pdf").ToString());

        Assert.True(VatPayerType.VatPayer.IsVatPayer());
        Assert.True(((VatPayerType?)VatPayerType.EmployeesWithoutVat).IsNonVatPayer());
        // A null VAT payer type is not reported as a non-VAT payer.
        Assert.False(((VatPayerType?)null).IsNonVatPayer());

        // The price format uses a non-breaking space as the thousands separator, a comma as the
        // decimal separator and two decimals.
        Assert.Equal("1\u00A0234,50", 1234.5m.ToPriceString());
        Assert.Equal(Ralrevio.Licenses.Types.InvoicingModule.Logistics, Ralrevio.Esw.Base.Domain.DocumentType.MovementShippingNote.GetModuleFromDocumentType());
    }
}
