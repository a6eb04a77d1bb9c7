/*
 * Bits that can be combined; setting both gives 16 | 32 = 48.
 */
namespace Ralrevio.Esw.DesktopInternal.Sdk.Enums
{
    [Flags]
    public enum LockType
    {
        ExportAccounting = 1 << 4, //16
        VatDeadline = 1 << 5, //32
    }
}
