namespace Ralrevio.Licenses.Types;

/// <summary>
/// Product (application type) a licence is issued for. Requests carry it as its number in the
/// ApplicationType header, numbered as the desktop clients send it (their WebApplicationType).
/// </summary>
public enum Product
{
    /// <summary>
    /// No specific product.
    /// </summary>
    non_specific = 0,

    /// <summary>
    /// Projects application.
    /// </summary>
    Projects = 26,
}
