namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.Export
{
    /// <summary>
    /// Reprezentuje obal na exportovaný entity.
    /// </summary>
    /// <typeparam name="T">Typ entity.</typeparam>
    public class ExportResult<T>
    {
        /// <summary>
        /// Infromácie pre exportovanie alebo importovanie daných entít.
        /// Predstavuje informácie o tom, či existujú ešte nejaké ďalšie entity na export.
        /// Taktiež predstavuje informáciu, do ktorého stavu v històrií sa dané údaje už exportovali.
        /// </summary>
        public NextPageParameters NextPageParameters { get; set; }
        /// <summary>
        /// Entita ktoré sa exportujú / importujú.
        /// </summary>
        public T Value { get; set; }
    }
}
