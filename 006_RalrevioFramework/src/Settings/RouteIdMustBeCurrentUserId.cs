/*
 * An authorization requirement and its handler that succeed only when the userId route value
 * equals the current user's Id. The handler reads the route through IHttpContextAccessor. If the
 * value is missing, cannot be parsed or does not match, it logs why and returns without calling
 * Succeed or Fail. The requirement is then left unmet unless another handler satisfies it.
 */
using Ralrevio.Framework.Extensions;

namespace Ralrevio.Framework.Settings;

/// <summary>
/// An <see cref="IAuthorizationRequirement"/> which requeries that the 'userId' route parameter value must be
/// same as user ID of current user, or an authorization will be denied.
/// </summary>
public sealed class RouteIdMustBeCurrentUserId : IAuthorizationRequirement
{
}

internal sealed class RouteIdMustBeCurrentUserIdHandler : AuthorizationHandler<RouteIdMustBeCurrentUserId>
{
    private readonly IHttpContextAccessor _httpContextAccessor;
    private readonly ICurrentUser _currentUser;
    private readonly ILogger<RouteIdMustBeCurrentUserIdHandler> _logger;

    public RouteIdMustBeCurrentUserIdHandler(
        IHttpContextAccessor httpContextAccessor,
        ICurrentUser currentUser,
        ILogger<RouteIdMustBeCurrentUserIdHandler> logger)
    {
        // A null dependency throws here at construction rather than later during a request.
        _httpContextAccessor = Check.NotNull(httpContextAccessor, nameof(httpContextAccessor));
        _currentUser = Check.NotNull(currentUser, nameof(currentUser));
        _logger = Check.NotNull(logger, nameof(logger));
    }

    protected override Task HandleRequirementAsync(AuthorizationHandlerContext context, RouteIdMustBeCurrentUserId requirement)
    {
        if (_httpContextAccessor.HttpContext.TryGetUserIdRouteValue(out var routeUserId))
        {
            // Only an exact match succeeds the requirement; every other path below just logs.
            if (routeUserId == _currentUser.Id)
            {
                context.Succeed(requirement);
            }
            else
            {
                _logger.LogInformation(
                    "User ID from route '{routeUserId}' is not the same as current user ID '{currentUserid}'.",
                    routeUserId, _currentUser.Id);
            }
        }
        else
        {
            _logger.LogInformation("There is no 'userId' parameter in route, or its value is invalid and cannot be parsed as 'UserId'.");
        }

        // The handler does no asynchronous work, so it returns an already completed task.
        return Task.CompletedTask;
    }
}
