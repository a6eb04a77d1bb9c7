namespace Ralrevio.Esw.Base.Config
{
    /// <summary>
    /// Options with application client informations.
    /// </summary>
    public class ClientApplicationInfoOptions
    {
        /// <summary>
        /// Gets or sets application routeKey.
        /// </summary>
        public string RouteKey { get; set; }

        /// <summary>
        /// Gets or sets applications Ids witch has app allow.
        /// </summary>
        public long[] AllowedApplicationIds { get; set; }
    }
}
