namespace Ralrevio.Esw.Base.Services
{
    /// <summary>
    /// Service for <see cref="Headers.LicenseClearance"/> process.
    /// </summary>
    public interface ILicenseClearanceService
    {
        /// <summary>
        /// Ak je prihlásený request pre spracovanie na pozadí (background), request je autentifikvaný na licenčný portál v kontexte firmy a existuje tam pre aplikáciu platná licencia, tak je možné danú aplikáciu zobraziť.
        /// </summary>
        /// <returns><see langword="true"/> ak request má licenčnú uvoľnenosť, inak <see langword="false"/>.</returns>
        bool HasLicenseClearance();
    }
}
