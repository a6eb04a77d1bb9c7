namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Result of sending a confirmation e-mail.
    /// </summary>
    public enum ConfirmationEmailResult
    {
        /// <summary>The e-mail was sent.</summary>
        Ok,
        /// <summary>The user does not exist.</summary>
        UserDoesNotExist,
        /// <summary>The e-mail of the user is already confirmed.</summary>
        EmailAlreadyConfirmed,
        /// <summary>Any other failure.</summary>
        Failed
    }
}
