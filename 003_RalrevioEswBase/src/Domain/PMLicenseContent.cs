using Ralrevio.Licenses.Types;

namespace Ralrevio.Esw.Base.Domain
{
    /// <summary>
    /// Content of project license.
    /// </summary>
    /// <seealso cref="Ralrevio.Licenses.Types.ProjectsLicenseContent" />
    public class PMLicenseContent : ProjectsLicenseContent
    {
        /// <summary>
        /// Is this trial version of ESW.
        /// </summary>
        public bool IsTrial { get; set; }
    }
}
