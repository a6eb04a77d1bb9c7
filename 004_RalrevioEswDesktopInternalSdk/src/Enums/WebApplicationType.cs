/*
 * Web application identifiers with fixed, non-consecutive codes such as 25 and 31.
 */
namespace Ralrevio.Esw.DesktopInternal.Sdk.Enums
{
    public enum WebApplicationType
    {
        Undefined = 0,
        
        Invoicing = 25,

        Projects = 26,

        Warehouse = 29,

        DigitalOffice = 31
    }
}
