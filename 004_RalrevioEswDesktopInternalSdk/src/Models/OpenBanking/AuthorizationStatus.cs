/*
 * Possible outcomes of an open banking authorization.
 */
namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking;

public enum AuthorizationStatus
{
    InvalidContext = -1,
    /// <summary>
    /// Members after Processing take the values 2, 3 and onward.
    /// </summary>
    Processing = 1,
    Successful,
    Expired,
    Failed,
    NoConsent,
    ConsentDeletionFailed,
    InvalidGrant,
}
