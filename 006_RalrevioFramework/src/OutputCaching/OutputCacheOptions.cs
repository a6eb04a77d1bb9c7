using Microsoft.AspNetCore.Http;
using Microsoft.Net.Http.Headers;
using System.Diagnostics.CodeAnalysis;

namespace Ralrevio.Framework.OutputCaching;

/// <summary>
/// Data reference cache options.
/// </summary>
public sealed class OutputCacheOptions
{
    /// <summary>
    /// Factory method to create new instance of this class.
    /// </summary>
    internal static OutputCacheOptions Create()
    {
        // This is the only way to get an instance. CachePolicyName starts empty, so caching stays
        // disabled until the library sets a name.
        return new OutputCacheOptions();
    }

    /// <summary>
    /// Name of cache policy.
    /// </summary>
    public string CachePolicyName { get; internal set; } = string.Empty;

    /// <summary>
    /// Allow client caching. Default value is true.
    /// </summary>
    /// <remarks>
    /// <img src="output.png" />
    /// </remarks>
    public bool AllowClientCaching { get; set; } = true;

    /// <summary>
    /// Custom HTTP header ETag value.
    /// </summary>
    public Func<HttpContext, EntityTagHeaderValue> ETag { get; set; } =
        (context) => new EntityTagHeaderValue($"\"{Guid.NewGuid()}\"");

    /// <summary>
    /// Custom HTTP header Cache-Control value.
    /// </summary>
    public Func<HttpContext, CacheControlHeaderValue> CacheControl { get; set; } =
        (context) => new CacheControlHeaderValue() { Public = false };

    /// <summary>
    /// Private so callers cannot build options themselves; CachePolicyName also has only an
    /// internal setter.
    /// </summary>
    private OutputCacheOptions()
    {
    }

    /// <summary>
    /// Indicates that cache is enabled. It must have non empty <see cref="CachePolicyName"/>
    /// </summary>
    [MemberNotNullWhen(true, nameof(CachePolicyName))]
    internal bool IsCacheEnabled => !string.IsNullOrEmpty(CachePolicyName);
}
