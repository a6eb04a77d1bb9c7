using System.Net;
using Ralrevio.FileCloud.Client.Exceptions;
using Ralrevio.FileCloud.Client.Extensions;
using Ralrevio.FileCloud.Client.Options;
using Ralrevio.FileCloud.Client.Services;
using Ralrevio.FileCloud.XchangeObjects.Models;
using Refit;

namespace Ralrevio.FileCloud.Client.Tests;

/// <summary>The rules the clients rest on: not-found mapping, API errors wrapped in FileCloudException, other errors passed on.</summary>
public sealed class RuleTests(StandIn standIn) : IClassFixture<StandIn>
{
    [Fact]
    public async Task Only_a_404_answer_counts_as_not_found()
    {
        var s = await standIn.NewSubscriptionAsync();
        var files = new RalrevioFileCloudClient(new HttpClientHandler(), standIn.Options);

        var missing = await Assert.ThrowsAsync<FileCloudException>(() => files.GetDocumentAsync(s.Id, Guid.NewGuid()));
        await Assert.ThrowsAsync<FileCloudException>(() => files.GetFolderContentWithThumbnailsAsync<object>(s.Id, Guid.NewGuid()));
        Guid root = (await files.GetFolderContentAsync(s.Id)).Id;
        var rootIsNoDocument = await Assert.ThrowsAsync<FileCloudException>(() => files.DeleteDocumentAsync(s.Id, root));

        Assert.True(missing.IsNotFound());
        Assert.Contains("not found", missing.Message);
        Assert.False(rootIsNoDocument.IsNotFound());
        Assert.Equal(HttpStatusCode.BadRequest, rootIsNoDocument.StatusCode);
    }

    [Fact]
    public async Task Validation_errors_are_wrapped_with_status_messages_and_the_Refit_exception()
    {
        var s = await standIn.NewSubscriptionAsync();
        var subscriptions = new RalrevioSubscriptionClient(new HttpClientHandler(), standIn.Options);

        var duplicate = await Assert.ThrowsAsync<FileCloudException>(() => subscriptions.CreateSubscriptionWithFolder(s.CustomName, "Iný"));
        var notMarked = await Assert.ThrowsAsync<FileCloudException>(() => subscriptions.HardDeleteSubcriptionAsync(s.Id));

        Assert.Equal(HttpStatusCode.BadRequest, duplicate.StatusCode);
        Assert.EndsWith("; Subscription with that name already exists", duplicate.Message);
        Assert.IsType<ValidationApiException>(duplicate.InnerException);
        Assert.EndsWith("; Subscription's state not marked for permamently deletion", notMarked.Message);
    }

    [Fact]
    public async Task A_failure_without_an_API_answer_is_passed_on_unchanged()
    {
        var closed = new System.Net.Sockets.TcpListener(IPAddress.Loopback, 0);
        closed.Start();
        int port = ((IPEndPoint)closed.LocalEndpoint).Port;
        closed.Stop();
        var users = new RalrevioUserClient(new HttpClientHandler(), new RalrevioFileCloudClientOptions { BaseUrl = $"http://127.0.0.1:{port}" });

        var failure = await Assert.ThrowsAsync<ApiRequestException>(() => users.GetCurrentUserInfo());
        Assert.IsType<HttpRequestException>(failure.InnerException);
    }
}
