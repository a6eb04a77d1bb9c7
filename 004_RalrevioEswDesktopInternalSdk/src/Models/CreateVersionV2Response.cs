namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Versoin create response.
/// </summary>
public class CreateVersionV2Response
{
    /// <summary>
    /// List of documents in version.
    /// </summary>
    /// <value>
    /// The documents in version.
    /// </value>
    public IEnumerable<VersionDocument> Documents { get; set; }

    /// <summary>
    /// Gets or sets version hash.
    /// </summary>
    /// <value>
    /// The hash of the version.
    /// </value>
    public string Hash { get; set; }

    /// <summary>
    /// Gets or sets version identifier.
    /// </summary>
    /// <value>
    /// The identifier of the version.
    /// </value>
    public Guid VersionId { get; set; }
}
