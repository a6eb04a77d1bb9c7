namespace Ralrevio.Esw.Base.Config
{
    /// <summary>
    /// Configuration of IHttpResourceProvider.
    /// </summary>
    public class HttpResiliencyPolicyOptions
    {
        /// <summary>
        /// Gets or sets count of attempts of querying the resource.
        /// </summary>
        public int? RetryCount { get; set; }

        /// <summary>
        /// A null value leaves the choice of wait time to whoever reads these options.
        /// </summary>
        public int? FirstExponentialWaitTimeInMilliseconds { get; set; }
    }
}
