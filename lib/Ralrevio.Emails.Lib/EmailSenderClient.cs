namespace Ralrevio.Emails.Lib;

/// <summary>
/// Client of the e-mail API, set up from <see cref="EmailApiSettings"/>.
/// </summary>
public class EmailSenderClient
{
    /// <summary>
    /// Creates the client with its settings.
    /// </summary>
    public EmailSenderClient(EmailApiSettings settings)
    {
        Settings = settings ?? throw new ArgumentNullException(nameof(settings));
    }

    /// <summary>
    /// Settings the client was created with.
    /// </summary>
    public EmailApiSettings Settings { get; }
}
