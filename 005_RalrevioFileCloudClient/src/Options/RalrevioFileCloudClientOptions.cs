namespace Ralrevio.FileCloud.Client.Options
{
    /// <summary>
    /// Options for file cloud client for configuration.
    /// </summary>
    public class RalrevioFileCloudClientOptions
    {
        /// <summary>
        /// Gets or sets the base URL.
        /// </summary>
        /// <value>
        /// The base URL.
        /// </value>
        public string BaseUrl { get; set; }
    }
}
