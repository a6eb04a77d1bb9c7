/*
 * Contract for two methods that each return license text.
 */
namespace Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;

public interface IRalrevioMessageService
{
    string GetMyDocumentLicenseText();

    string GetArchiveLicenseText();
}
