/*
 * Payment progress; Undefined is -1, so a default 0 reads as NotPaid.
 */
namespace Ralrevio.Esw.DesktopInternal.Sdk.Enums
{
    public enum PaymentStatus
    {
        Undefined = -1,
        NotPaid = 0,
        FullyPaid = 1,
        OverPaid = 2,
        PartiallyPaid = 3
    }
}
