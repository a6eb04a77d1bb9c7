using Microsoft.AspNetCore.Http;
using System.Threading.Tasks;

namespace Ralrevio.Framework.Multitenant;

/// <summary>
/// This interface is used to resolve current <see cref="TenantId"/>
/// from the web request.
/// </summary>
public interface ITenantResolver
{
    /// <summary>
    /// Resolve current <see cref="TenantId"/> from the web request.
    /// </summary>
    /// <param name="httpContext">Web request context.</param>
    Task<TenantId> ResolveAsync(HttpContext httpContext);
}
