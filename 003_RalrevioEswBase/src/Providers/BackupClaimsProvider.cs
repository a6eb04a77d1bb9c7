/*
 * Keeps claims in a dictionary held by a static AsyncLocal, so each asynchronous flow has its own
 * set, and exposes them as a ClaimsPrincipal. The setters add or replace one claim per type and
 * create the dictionary on first write. The remove call does nothing when nothing has been set.
 */
using System.Security.Claims;
using System.Collections.Generic;
using System.Threading;

namespace Ralrevio.Esw.Base.Providers
{
    /// <summary>
    /// Service providing persistent access to Claims.
    /// </summary>
    /// <remarks>
    /// Uses <see cref="AsyncLocal{T}"/>.
    /// </remarks>
    public class BackupClaimsProvider : IBackupClaimsProvider
    {
        /// <summary>
        /// AsyncLocal passes its value down to code called or started afterwards in the same flow,
        /// but a value assigned inside an awaited callee does not flow back to the caller, so the
        /// first SetClaim should run at the level that later reads the claims.
        /// </summary>
        private static readonly AsyncLocal<Dictionary<string, Claim>> _claims = new AsyncLocal<Dictionary<string, Claim>>();

        /// <inheritdoc/>
        public ClaimsPrincipal BackupClaims
        {
            get
            {
                return new ClaimsPrincipal(
                    new ClaimsIdentity(_claims.Value?.Values));
            }
        }

        /// <inheritdoc/>
        public void SetCompanyIdClaim(long id)
        {
            SetClaim("company_id", id.ToString());
        }

        /// <inheritdoc/>
        public void SetUserIdClaim(long id)
        {
            SetClaim("user_id", id.ToString());
        }

        /// <inheritdoc/>
        public void SetClaim(string type, string value)
        {
            if (_claims.Value == null)
            {
                _claims.Value = new Dictionary<string, Claim>();
            }

            // Indexer assignment replaces any claim already stored under the same type, so each
            // type holds at most one claim, e.g. two SetUserIdClaim calls leave only the last id.
            _claims.Value[type] = new Claim(type, value);
        }

        /// <inheritdoc/>
        public void RemoveClaim(string type)
        {
            _claims.Value?.Remove(type);
        }
    }
}
