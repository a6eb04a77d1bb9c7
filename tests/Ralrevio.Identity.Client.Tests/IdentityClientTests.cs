/*
 * Tests `IdentityClient` against the shared in-process identity server from the collection
 * fixture. Because the server and its users persist across tests, each test registers users with
 * fresh Guid-based e-mails so that tests don't collide. The tests cover registration outcomes,
 * password login with claims, discovery failure, and the mapping of confirmation and password
 * e-mail results.
 */
using System.Net;
using IdentityModel.Client;

namespace Ralrevio.Identity.Client.Tests;

[Collection(nameof(IdentityServerCollection))]
public class IdentityClientTests(IdentityServerFixture server)
{
    [Fact]
    public async Task RegisterUser_RegistersOnce_ThenAnswersDuplicate()
    {
        var client = server.CreateIdentityClient();
        // The Guid in the address keeps the e-mail unique, so the first registration cannot be a
        // duplicate from another test.
        var data = new RegisterData { Email = $"r{Guid.NewGuid():N}@example.test", Password = "x1", ConfirmPassword = "x1", LicenceTermsConsent = true };

        var first = await client.RegisterUserAsync(data);
        // Sending the same data again yields HTTP 409. It maps to the `Duplicate` state, which is
        // not treated as an error.
        var second = await client.RegisterUserAsync(data);

        Assert.Equal(RegisterResultState.Registered, first.Data.State);
        Assert.True(first.Data.UserId > 0);
        Assert.Equal(HttpStatusCode.Conflict, second.StatusCode);
        Assert.Equal(RegisterResultState.Duplicate, second.Data.State);
        Assert.False(second.Data.IsError);

        // The passwords differ and consent is not set. This yields `Failed` with `IsError`, unlike
        // the duplicate case.
        var invalid = await client.RegisterUserAsync(new RegisterData { Email = data.Email, Password = "a", ConfirmPassword = "b" });
        Assert.Equal(RegisterResultState.Failed, invalid.Data.State);
        Assert.True(invalid.Data.IsError);
    }

    [Fact]
    public async Task GetUserInfo_WithPasswordLogin_ReturnsClaims_WrongPasswordIsError()
    {
        var (email, password, userId) = await server.RegisterUserAsync();
        var client = server.CreateIdentityClient();

        var info = await client.GetUserInfoAsync(email, password);
        var wrong = await client.GetUserInfoAsync(email, "wrong");

        Assert.False(info.IsError, info.Error);
        Assert.Equal(userId.ToString(), info.Claims.Single(c => c.Type == "sub").Value);
        Assert.Equal(email, info.Claims.Single(c => c.Type == "email").Value);
        Assert.True(wrong.IsError);
        // A wrong password gives `invalid_grant`, the OAuth token error, rather than an exception.
        Assert.Equal("invalid_grant", wrong.Error);
    }

    [Fact] // discovery error
    public async Task DiscoveryError_ThrowsIdentityServerDiscoveryException()
    {
        // The base address points at a path with no discovery document, so metadata discovery
        // fails and the client throws instead of returning an error result.
        var client = new IdentityClient("test-app", new Uri(server.BaseUri, "missing/"), server.Factory);

        var ex = await Assert.ThrowsAsync<IdentityServerDiscoveryException>(() => client.GetUserInfoAsync("a@b.c", "x"));
        Assert.True(ex.Response.IsError);
        Assert.Equal("There was a problem with discovering metadata in the issuer's endpoint.", ex.Message);
    }

    [Fact]
    public async Task SendConfirmationEmail_MapsOk_UnknownUser_AlreadyConfirmed()
    {
        var (email, _, userId) = await server.RegisterUserAsync();
        var client = server.CreateIdentityClient();

        Assert.Equal(ConfirmationEmailResult.Ok, (await client.SendConfirmationEmail(email, "https://app.example.test/")).Data);
        Assert.Equal(ConfirmationEmailResult.UserDoesNotExist, (await client.SendConfirmationEmail("nobody@example.test")).Data);
        await server.ConfirmEmailAsync(email);
        // The same call by user id, after confirmation, reports `EmailAlreadyConfirmed`.
        Assert.Equal(ConfirmationEmailResult.EmailAlreadyConfirmed, (await client.SendConfirmationEmail(userId)).Data);
    }

    [Fact]
    public async Task SendPasswordEmails_MapNotConfirmed_Ok_UnknownUser()
    {
        var (email, _, userId) = await server.RegisterUserAsync();
        var client = server.CreateIdentityClient();

        // A reset e-mail is refused while the address is still unconfirmed.
        Assert.Equal(PasswordEmailResult.EmailNotConfirmed, (await client.SendResetPasswordEmail(email)).Data);
        await client.SendConfirmationEmail(email);
        await server.ConfirmEmailAsync(email);
        Assert.Equal(PasswordEmailResult.Ok, (await client.SendResetPasswordEmail(userId)).Data);
        Assert.Equal(PasswordEmailResult.Ok, (await client.SendSetPasswordEmail(email)).Data);
        // No user has the largest `long` id, so this gives `UserDoesNotExist`.
        Assert.Equal(PasswordEmailResult.UserDoesNotExist, (await client.SendSetPasswordEmail(long.MaxValue)).Data);
    }
}
