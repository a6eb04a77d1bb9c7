namespace Ralrevio.Identity.Client.Old
{
    /// <summary>
    /// How <see cref="TokenClient"/> sends the client credentials.
    /// </summary>
    public enum AuthenticationStyle
    {
        /// <summary>In the Authorization header (HTTP Basic).</summary>
        BasicAuthentication,
        /// <summary>In the posted form values.</summary>
        PostValues
    }
}
