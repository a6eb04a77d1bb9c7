/*
 * Async contract to read or delete the current user; reading may return null.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Models;
using System.Threading.Tasks;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;

public interface IRalrevioUserClient
{
    Task<User?> GetCurrentUserInfo();

    Task DeleteCurrentUser();
}
