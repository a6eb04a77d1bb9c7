/*
 * Checks the argument guards and the typed distributed-cache extensions that the framework uses.
 */
using Microsoft.Extensions.Caching.Distributed;
using Microsoft.Extensions.Caching.Memory;
using Microsoft.Extensions.Options;
using Ralrevio.Utils;

namespace Ralrevio.Framework.Tests;

/// <summary>
/// What the framework rests on in Ralrevio.Utils.
/// </summary>
public sealed class UtilsTests
{
    [Fact]
    public void Check_NamesTheArgumentAndPassesValuesThrough()
    {
        string? missing = null;
        // No parameter name is passed, yet `ParamName` is "missing", so the guard takes the name
        // from the argument expression.
        Assert.Equal("missing", Assert.Throws<ArgumentNullException>(() => Check.NotNull(missing)).ParamName);
        Assert.Equal("basePath", Assert.Throws<ArgumentException>(() => Check.NotNullOrWhiteSpace(" ", "basePath")).ParamName);
        Assert.Throws<ArgumentException>(() => Check.NotNullOrEmpty(""));
        Assert.Equal("x", Check.NotNullOrWhiteSpace("x"));
    }

    [Fact]
    public async Task DistributedCache_RoundTripsTypedValuesAsJson()
    {
        IDistributedCache cache = new MemoryDistributedCache(Options.Create(new MemoryDistributedCacheOptions()));
        // A missing key gives null rather than throwing.
        Assert.Null(await cache.GetAsync<List<int>>("k"));

        await cache.SetAsync("k", new List<int> { 1, 2 }, new DistributedCacheEntryOptions());
        // The list read back equals the one written, so the typed overloads serialize and
        // deserialize the value.
        Assert.Equal([1, 2], await cache.GetAsync<List<int>>("k"));
    }
}
