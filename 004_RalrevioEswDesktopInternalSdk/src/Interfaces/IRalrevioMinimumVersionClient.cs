using System.Threading.Tasks;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;

/// <summary>
/// Implementation of API for checking client version requirements.
/// </summary>
public interface IRalrevioMinimumVersionClient
{
    /// <summary>
    /// Checks minimum version requirements. Return true if current version of program is greater or same as minimum version requested by RALREVIO.
    /// </summary>
    /// <returns></returns>
    Task<bool> IsMinimumVersionOrGreater();
}
