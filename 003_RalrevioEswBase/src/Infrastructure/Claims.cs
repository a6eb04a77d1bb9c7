namespace Ralrevio.Esw.Base.Infrastructure
{
    /// <summary>
    /// iRalrevio custom claims.
    /// </summary>
    public static class Claims
    {
        /// <summary>
        /// User id.
        /// </summary>
        public const string UserId = "user_id";

        /// <summary>
        /// Role that a user has in a company. One out of "Guest", "Contributor", "Admin" or "Owner".
        /// </summary>
        public const string UserRole = "user_role";

        /// <summary>
        /// Id of the company the <see cref="UserId"/> is logged to.
        /// </summary>
        public const string CompanyId = "company_id";

        /// <summary>
        /// iRalrevio's unique company id.
        /// </summary>
        public const string LastLoggedCompanyId = "last_logged_company_id";

        /// <summary>
        /// Id of the SignalR connection.
        /// </summary>
        public const string ConnectionId = "connection_id";

        /// <summary>
        /// Authorization scheme name.
        /// </summary>
        public const string AuthSchemeName = "auth_scheme_name";

        /// <summary>
        /// Claims' hash values.
        /// </summary>
        public static class Hash
        {
            /// <summary>
            /// Source's company id.
            /// </summary>
            public const string SourceCompanyId = nameof(SourceCompanyId);

            /// <summary>
            /// Source document id.
            /// </summary>
            public const string SourceDocumentId = nameof(SourceDocumentId);

            /// <summary>
            /// Source document type.
            /// </summary>
            public const string SourceDocumentType = nameof(SourceDocumentType);

            /// <summary>
            /// Report's unique id.
            /// </summary>
            public const string ReportId = nameof(ReportId);
        }

        /// <summary>
        /// Possible values of claims.
        /// </summary>
        public static class Values
        {
            /// <summary>
            /// Owner role. Has to have the same name as <see cref="RoleConstants.Owner"/>.
            /// </summary>
            public const string OwnerRole = "Owner";

            /// <summary>
            /// Admin role. Has to have the same name as <see cref="RoleConstants.Admin"/>.
            /// </summary>
            public const string AdminRole = "Admin";

            /// <summary>
            /// Contributor role. Has to have the same name as <see cref="RoleConstants.Contributor"/>.
            /// </summary>
            public const string ContributorRole = "Contributor";

            /// <summary>
            /// Guest role. Has to have the same name as <see cref="RoleConstants.Guest"/>.
            /// </summary>
            public const string GuestRole = "Guest";
        }
    }
}
