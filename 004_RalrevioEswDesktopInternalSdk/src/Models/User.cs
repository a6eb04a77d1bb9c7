namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Model for user information
/// </summary>
public class User
{
    /// <summary>
    /// Gets or sets the identifier.
    /// </summary>
    /// <value>
    /// The identifier.
    /// </value>
    public long Id
    {
        // The user id, as returned for the signed-in user.
        get;
        set;
    }

    /// <summary>
    /// Gets or sets the email.
    /// </summary>
    /// <value>
    /// The email.
    /// </value>
    public string Email
    {
        // The email address of that user.
        get;
        set;
    }
}
