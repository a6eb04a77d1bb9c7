using System.Collections.Generic;
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using Ralrevio.Utils;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.Licenses
{
    /// <summary>
    /// Informácie o platnej licencií.
    /// </summary>
    public class License
    {
        /// <summary>
        /// Platné licencie pre aplikácie.
        /// </summary>
        public IEnumerable<ApplicationLicense> ApplicationLicenses { get; set; }
        /// <summary>
        /// Identifikátor toho, či je licencia akademickou.
        /// </summary>
        public bool IsAcademicLicense { get; set; }

        /// <summary>
        /// Modeluje informáciu ohľadom jednej licencie aplikáce.
        /// </summary>
        public class ApplicationLicense
        {
            /// <summary>
            /// Typ aplikácie pre ktorú je licencia platná.
            /// </summary>
            public WebApplicationType ApplicationType { get; set; }

            /// <summary>
            /// Typ licencie (modulu).
            /// </summary>
            public PackageType Package { get; set; }

            /// <summary>
            /// Dátum dokedy je daná licencia platná.
            /// </summary>
            public System.DateTime ValidUntil { get; set; }

            /// <summary>
            /// Vracia rozdiel medzi aktuálnym a dňom z ValidUntil pričom oba sú počítané na "legislativne dni".
            /// Teda pre zjednodušný používateľovej logike si "vystriha čas" z obu hodnôt, nakoľko používateľa zaujíma
            /// iba dátum dokedy je licencia platná.
            /// </summary>
            public int DaysValid
            {
                get
                {
                    // The + 1 counts today as a valid day. With today 10 Jan: ValidUntil 10 Jan
                    // gives 1, 12 Jan gives 3, 9 Jan gives 0, and earlier dates give negative
                    // values. Any time of day on ValidUntil is dropped by Days.
                    return (ValidUntil - DateTimeProvider.Now.Date).Days + 1;
                }
                set
                {
                    // Inverse of the getter: value 1 stores today's midnight and 0 stores
                    // yesterday. Reading the value back returns the same number only on the same
                    // calendar day.
                    ValidUntil = DateTimeProvider.Now.Date.AddDays(value - 1);
                }
            }
        }
    }
}
