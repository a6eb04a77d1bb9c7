using Microsoft.AspNetCore.Builder;
using Ralrevio.Identity.Client;

namespace Ralrevio.Identity.Client.Tests;

/// <summary>Starts the identity server stand-in in-process on 127.0.0.1 with a free port.</summary>
public sealed class IdentityServerFixture : IAsyncLifetime
{
    private WebApplication _app;

    public Uri BaseUri { get; private set; }

    /// <summary>A factory with a short retry policy, so tests don't wait for the default back-off.</summary>
    public ResilientHttpClientFactory Factory { get; } = ResiliencyPolicies.WaitAndRetryLinear(2, TimeSpan.FromMilliseconds(50)).CreateFactory();

    public async Task InitializeAsync()
    {
        _app = IdentityServerStub.IdentityServerApp.Build([], "http://127.0.0.1:0");
        await _app.StartAsync();
        BaseUri = new Uri(_app.Urls.First() + "/");
    }

    public async Task DisposeAsync() => await _app.DisposeAsync();

    public IdentityClient CreateIdentityClient() => new("test-app", BaseUri, Factory);

    /// <summary>Registers a new user and returns its e-mail, password and id.</summary>
    public async Task<(string Email, string Password, long UserId)> RegisterUserAsync()
    {
        var email = $"u{Guid.NewGuid():N}@example.test";
        var result = await CreateIdentityClient().RegisterUserAsync(new RegisterData
        {
            Email = email, FirstName = "Jan", LastName = "Novák", Password = "Pa55word", ConfirmPassword = "Pa55word", LicenceTermsConsent = true
        });
        return (email, "Pa55word", result.Data.UserId);
    }

    /// <summary>Follows the last confirmation link sent to the user, as the user would.</summary>
    public async Task ConfirmEmailAsync(string email)
    {
        using var http = Factory.CreateClient();
        var mails = await http.GetAsync<List<Dictionary<string, string>>>(new Uri(BaseUri, "stub/mails"), new { to = email });
        (await http.GetAsync(mails.Data.Last()["link"])).EnsureSuccessStatusCode();
    }
}

[CollectionDefinition(nameof(IdentityServerCollection))]
public sealed class IdentityServerCollection : ICollectionFixture<IdentityServerFixture>;
