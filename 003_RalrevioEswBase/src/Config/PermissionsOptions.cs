namespace Ralrevio.Esw.Base.Config
{
    /// <summary>
    /// Configuration options, needed for provide default permissions for resource.
    /// </summary>
    public class PermissionsOptions
    {
        /// <summary>
        /// Gets or sets the resource path.
        /// </summary>
        /// <value>
        /// The resource path.
        /// </value>
        public string ResourcePath { get; set; }
    }
}
