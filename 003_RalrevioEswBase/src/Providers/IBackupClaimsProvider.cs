using System.Security.Claims;

namespace Ralrevio.Esw.Base.Providers
{
    /// <summary>
    /// Provider of backup claims used by another processes.
    /// </summary>
    public interface IBackupClaimsProvider
    {
        /// <summary>
        /// Backup claims for other specific purpose.
        /// </summary>
        ClaimsPrincipal BackupClaims { get; }

        /// <summary>
        /// Sets value in claims.
        /// </summary>
        /// <param name="type">Type of claim.</param>
        /// <param name="value">Value of claim.</param>
        void SetClaim(string type, string value);

        /// <summary>
        /// Removes value in claims.
        /// </summary>
        /// <param name="type">Type of claim.</param>
        void RemoveClaim(string type);

        /// <summary>
        /// Sets value for <see cref="Infrastructure.Claims.CompanyId"/>.
        /// </summary>
        /// <param name="id">Value of <see cref="Infrastructure.Claims.CompanyId"/> claim.</param>
        void SetCompanyIdClaim(long id);

        /// <summary>
        /// Sets value for <see cref="Infrastructure.Claims.UserId"/>.
        /// </summary>
        /// <param name="id">Value of <see cref="Infrastructure.Claims.UserId"/> claim.</param>
        void SetUserIdClaim(long id);
    }
}
