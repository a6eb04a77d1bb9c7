/*
 * Reads the principal of the HTTP request in progress. It is null when the accessor has no
 * HttpContext, such as outside a request.
 */
using System.Security.Claims;
using Microsoft.AspNetCore.Http;

namespace Ralrevio.Framework.Identity;

internal class HttpContextCurrentUserAccessor : ICurrentUserAccessor
{
    private readonly IHttpContextAccessor _httpContextAccessor;

    public HttpContextCurrentUserAccessor(IHttpContextAccessor httpContextAccessor)
    {
        _httpContextAccessor = httpContextAccessor;
    }

    public ClaimsPrincipal? CurrentUser => _httpContextAccessor.HttpContext?.User;
}
