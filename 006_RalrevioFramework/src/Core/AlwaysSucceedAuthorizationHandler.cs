/*
 * Authorization handler that marks any requirement of its type as met without looking at the user;
 * it keeps no state, so one shared Instance is enough.
 */
using Microsoft.AspNetCore.Authorization;

namespace Ralrevio.Framework.Core;

internal class AlwaysSucceedAuthorizationHandler<TRequirement>
    : AuthorizationHandler<TRequirement>
    where TRequirement : IAuthorizationRequirement
{
    internal static AlwaysSucceedAuthorizationHandler<TRequirement> Instance { get; } = new();

    protected override Task HandleRequirementAsync(
        AuthorizationHandlerContext context,
        TRequirement requirement)
    {
        context.Succeed(requirement);
        return Task.CompletedTask;
    }
}
