using CloudApi;
using Microsoft.AspNetCore.Builder;
using Ralrevio.FileCloud.Client.Options;
using Ralrevio.FileCloud.Client.Services;
using Ralrevio.FileCloud.XchangeObjects.Models;

namespace Ralrevio.FileCloud.Client.Tests;

/// <summary>The cloud API stand-in, started in-process on a free port; blobs go to the running Azurite.</summary>
public sealed class StandIn : IAsyncLifetime
{
    public WebApplication App { get; private set; } = null!;
    public CloudApiStore Store => App.Store();
    public RalrevioFileCloudClientOptions Options => new() { BaseUrl = App.BaseAddress().ToString() };

    public async Task InitializeAsync() =>
        App = await CloudApiApp.StartAsync(Environment.GetEnvironmentVariable("AZURITE_CONNECTION_STRING") ?? "UseDevelopmentStorage=true");

    public Task DisposeAsync() => App.DisposeAsync().AsTask();

    /// <summary>A new subscription (with its own blob container) and its first folder, owned by the current user.</summary>
    public Task<SubscriptionWithFolder> NewSubscriptionAsync(string folder = "Zmluvy") =>
        new RalrevioSubscriptionClient(new HttpClientHandler(), Options).CreateSubscriptionWithFolder("Test " + Guid.NewGuid().ToString("N"), folder);
}
