namespace Ralrevio.Esw.Base.Application.Config
{
    /// <summary>
    /// Options for license clearance.
    /// </summary>
    public class LicenseClearanceOptions
    {
        /// <summary>
        /// Secret which is used to validate the license.
        /// </summary>
        public string Secret { get; set; }
    }
}
