using System;
using System.Collections.Generic;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.MinimumVersion
{
    /// <summary>
    /// Reprezentuje model, ktorý opisuje minimálnu verziu v ktorej je možné aplikáciu používať.
    /// </summary>
    public class MinimumVersionInfo
    {
        /// <summary>
        /// Minimálna verzia pre rôzne aplikácie.
        /// </summary>
        public IEnumerable<AppVersionInfo> MinimumVersion { get; set; }

        /// <summary>
        /// Informáciou o minimálnej verzií pre konkrétnu aplikáciu.
        /// </summary>
        public class AppVersionInfo
        {
            /// <summary>
            /// Typ aplikácia.
            /// </summary>
            public string AppType { get; set; }

            /// <summary>
            /// Hlavné číslo verzie aplikácie.
            /// </summary>
            public int Major { get; set; }

            /// <summary>
            /// Vedklajšie číslo verzie aplikácie.
            /// </summary>
            public int Minor { get; set; }

            /// <summary>
            /// Číslo zostavenia.
            /// </summary>
            public int Build { get; set; }

            /// <summary>
            /// Číslo revízie.
            /// </summary>
            public int Revision { get; set; }

            /// <summary>
            /// Dátum od kedy je daná verzia platná.
            /// </summary>
            public DateTime ValidFrom { get; set; }
        }
    }
}
