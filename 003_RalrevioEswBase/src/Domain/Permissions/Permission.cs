namespace Ralrevio.Esw.Base.Domain.Permissions
{
    /// <summary>
    /// This is base definition model for authorization permissions.
    /// </summary>
    public class Permission
    {
        /// <summary>
        /// Gets or sets the user group identifier.
        /// </summary>
        /// <value>
        /// The user group identifier.
        /// </value>
        public long UserGroupId { get; set; }

        /// <summary>
        /// Gets or sets the resource path / name.
        /// </summary>
        /// <value>
        /// The resource path.
        /// </value>
        public string ResourcePath { get; set; }

        /// <summary>
        /// Gets or sets the action.
        /// </summary>
        /// <value>
        /// The action.
        /// </value>
        public string Action { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether this <see cref="Permission"/> is allowed.
        /// </summary>
        /// <value>
        ///   <c>true</c> if allowed; otherwise, <c>false</c>.
        /// </value>
        public bool IsAllowed { get; set; }
    }
}
