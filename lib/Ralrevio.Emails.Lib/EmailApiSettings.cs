namespace Ralrevio.Emails.Lib;

/// <summary>
/// Settings of the e-mail API (bound from the configuration section "EmailApiSettings").
/// </summary>
public class EmailApiSettings
{
    /// <summary>
    /// Base address of the e-mail API.
    /// </summary>
    public string? Url { get; set; }
}
