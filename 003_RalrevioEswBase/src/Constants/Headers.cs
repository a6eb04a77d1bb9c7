namespace Ralrevio.Esw.Base.Constants
{
    /// <summary>
    /// Http headers
    /// </summary>
    public static class Headers
    {
        /// <summary>
        /// Application type
        /// </summary>
        public const string ApplicationType = "ApplicationType";

        /// <summary>
        /// License clearance
        /// </summary>
        public const string LicenseClearance = "LicenseClearance";

        /// <summary>
        /// Http header na prenos identifikatora aktualnej relácie (SignalR spojenia).
        /// </summary>
        public const string ConnectionId = "Ralrevio-Connection-Id";

        /// <summary>
        /// Http header na prenos autorizačného headera klientskej autorizácie.
        /// </summary>
        public const string RalrevioClientCredentialsAuthorizationHeader = "RalrevioClientCredentialsAuthorization";
    }
}
