namespace Ralrevio.Licenses.Types;

/// <summary>
/// Content of an invoicing licence (the JSON in the licence's Content).
/// </summary>
public class InvoicingLicenseContent
{
    /// <summary>
    /// Licence package.
    /// </summary>
    public InvoicingPackage Package { get; set; }

    /// <summary>
    /// Modules the licence holds.
    /// </summary>
    public List<InvoicingModule> Modules { get; set; } = new();
}
