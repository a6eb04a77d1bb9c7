namespace Ralrevio.Esw.Base.Infrastructure
{
    /// <summary>
    /// Policies.
    /// </summary>
    public static class Policies
    {
        /// <summary>
        /// Owner policy name.
        /// </summary>
        public const string OwnerAuthPolicyName = "Owner";

        /// <summary>
        /// Admin policy name.
        /// </summary>
        public const string AdminAuthPolicyName = "Admin";

        /// <summary>
        /// Contributor policy name.
        /// </summary>
        public const string ContributorAuthPolicyName = "Contributor";

        /// <summary>
        /// Guest policy name.
        /// </summary>
        public const string GuestAuthPolicyName = "Guest";
    }
}
