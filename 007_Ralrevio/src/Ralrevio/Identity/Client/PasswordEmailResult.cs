namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Result of sending a reset or set password e-mail.
    /// </summary>
    public enum PasswordEmailResult
    {
        /// <summary>The e-mail was sent.</summary>
        Ok,
        /// <summary>The user does not exist.</summary>
        UserDoesNotExist,
        /// <summary>The e-mail of the user is not confirmed.</summary>
        EmailNotConfirmed,
        /// <summary>Any other failure.</summary>
        Failed
    }
}
