/*
 * Kinds of mandatory text for tax exemption or liability transfer; 0 is Undefined.
 */
namespace Ralrevio.Esw.DesktopInternal.Sdk.Enums
{
    public enum MandatoryTextType
    {
        Undefined = 0,
        ExemptFromTax = 1,
        TaxLiabilityTransfer = 2
    }
}
