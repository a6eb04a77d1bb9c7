/*
 * Async contract for reading and changing a company's subscription and its users' roles,
 * membership and invitations; every call is scoped by companyId.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Models;
using System.Threading.Tasks;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;

/// <summary>
/// Implementation of RALREVIO API for Subscription components.
/// </summary>
public interface IRalrevioSubscriptionClient
{
    Task<Subscription> GetSubcriptionAsync(long companyId);

    Task UpdateSubcriptionAsync(long companyId, UpdateSubscription subscription);

    Task SetUserRoleInSubscription(long companyId, SetUserRole userRole);

    Task<GetRole> GetCurrentUserRole(long companyId);

    /// <summary>
    /// Contact email and phone default to empty strings when not supplied.
    /// </summary>
    Task RemoveUserFromSubscription(long companyId, long userId, string contactEmail = "", string contactPhone = "");

    /// <summary>
    /// Invitations are identified by email, not by user id.
    /// </summary>
    Task DeleteSubscriptionInvitation(long companyId, string email, string contactEmail = "", string contactPhone = "");
}
