namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.Companies
{
    /// <summary>
    /// Modeluje upravenú informáciu ohľadom práv pre danú firmu.
    /// </summary>
    public class Company
    {
        /// <summary>
        /// Identifikátor danej firmy.
        /// </summary>
        public long Id { get; set; }
        /// <summary>
        /// Názov danej firmy.
        /// </summary>
        public string Name { get; set; }
        /// <summary>
        /// Rola, ktorú používateľ zastáva vo firme.
        /// </summary>
        public string RoleName { get; set; }
    }
}
