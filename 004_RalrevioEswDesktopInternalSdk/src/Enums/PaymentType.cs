/*
 * No explicit values are given, so Cash is 0 and Card is 1.
 */
namespace Ralrevio.Esw.DesktopInternal.Sdk.Enums
{
    public enum PaymentType
    {
        Cash,
        Card
    }
}
