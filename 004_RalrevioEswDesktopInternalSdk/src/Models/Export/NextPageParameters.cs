using System;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.Export
{
    /// <summary>
    /// Modeluje informácie na exportovanie / importovanie.
    /// </summary>
    public class NextPageParameters
    {
        /// <summary>
        /// Informáciou o tom, či je v databáze možné zmeny ešte získať.
        /// </summary>
        public bool HasNextPage { get; set; }

        /// <summary>
        /// Informáciou od ktorého dňa a času je možné získať zmeny.
        /// </summary>
        public DateTimeOffset? LastExportRelevantChangedTimeStamp { get; set; }
    }
}
