namespace Ralrevio.Licenses.Types;

/// <summary>
/// Package of the invoicing licence. No package has the value 0, so a licence content without a
/// package matches none.
/// </summary>
public enum InvoicingPackage
{
    /// <summary>
    /// Pro package.
    /// </summary>
    Pro = 1,

    /// <summary>
    /// Flexi package, with modules bought one by one.
    /// </summary>
    Flexi = 2,

    /// <summary>
    /// Trial licence.
    /// </summary>
    TestLicense = 3,
}
