/*
 * Returns fixed Slovak messages saying the archive and the My Documents feature come with the PRO
 * package; both members are explicit implementations, reachable only through
 * IRalrevioMessageService.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Services
{
    public class RalrevioMessageService : IRalrevioMessageService
    {
        string IRalrevioMessageService.GetArchiveLicenseText()
        {
            return "Archív je dostupný v balíku PRO.";
        }

        string IRalrevioMessageService.GetMyDocumentLicenseText()
        {
            return "Moje dokumenty sú dostupné v balíku PRO.";
        }
    }
}
