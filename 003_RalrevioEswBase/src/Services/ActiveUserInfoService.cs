/*
 * Exposes identity values of the current caller, read from claims on a ClaimsPrincipal: company
 * and user ids, email, role, last logged company and connection id, plus ownership checks built on
 * them. Each value is read on first access through a Lazy field and cached for the life of the
 * instance, so one instance reflects one principal. Missing or malformed company_id or user_id
 * claims throw UnauthorizedAccessException, and a missing user_role throws
 * ResourceIsForbiddenException. By contrast, last_logged_company_id falls back to 0 and
 * connection_id falls back to an empty string.
 */
using Ralrevio.AspNetCore.Authorization;
using Ralrevio.AspNetCore.Exceptions;
using Ralrevio.Esw.Base.Properties;
using Ralrevio.Utils;
using System;
using System.Linq;
using System.Security.Claims;

namespace Ralrevio.Esw.Base.Services
{
    /// <summary>
    /// Gets active user info from JWT token.
    /// </summary>
    public class ActiveUserInfoService : IActiveUserInfoService
    {
        private readonly ClaimsPrincipal _principal;

        /// <summary>
        /// Lazy with a factory runs each lookup once and is thread-safe by default; if the factory
        /// throws, the same exception is rethrown on every later access instead of the claims being
        /// read again.
        /// </summary>
        private readonly Lazy<long> _companyId;
        private readonly Lazy<long> _lastLoggedCompanyId;
        private readonly Lazy<long> _userId;
        private readonly Lazy<string> _userEmail;
        private readonly Lazy<string> _userRoleType;
        private readonly Lazy<string> _connectionId;

        /// <summary>
        /// Creates the service over the current user's claims.
        /// </summary>
        /// <param name="principal">Claims of the active user.</param>
        public ActiveUserInfoService(ClaimsPrincipal principal)
        {
            _principal = Check.NotNull(principal, nameof(principal));
            _companyId = new Lazy<long>(GetCompanyId);
            _lastLoggedCompanyId = new Lazy<long>(GetLastLoggedCompanyId);
            _userId = new Lazy<long>(GetUserId);
            _userEmail = new Lazy<string>(GetUserEmail);
            _userRoleType = new Lazy<string>(GetUserRoleType);
            _connectionId = new Lazy<string>(GetConnectionId);
        }

        /// <inheritdoc/>
        public long CompanyId => _companyId.Value;

        /// <inheritdoc/>
        public long LastLoggedCompanyId => _lastLoggedCompanyId.Value;

        /// <inheritdoc/>
        public long UserId => _userId.Value;

        /// <inheritdoc/>
        public string UserEmail => _userEmail.Value;

        /// <inheritdoc/>
        public string UserRoleType => _userRoleType.Value;

        public string ConnectionId => _connectionId.Value;

        /// <inheritdoc/>
        public bool IsResourceOwner(long resourceUserId)
        {
            return UserId == resourceUserId;
        }

        /// <inheritdoc/>
        public bool IsCompanyResource(long resourceCompanyId)
        {
            // Comparing forces the company_id lookup, so an absent or non-numeric claim throws
            // here rather than returning false.
            return CompanyId == resourceCompanyId;
        }

        /// <inheritdoc/>
        public bool IsCompanyOwner(long resourceCompanyId)
        {
            // The role is read from the claims on each call rather than from the cached field; &&
            // short-circuits, so a company mismatch returns false without needing a user_role
            // claim.
            return IsCompanyResource(resourceCompanyId) && GetUserRoleType() == "Owner";
        }

        /// <inheritdoc/>
        public bool IsCompanyOwnerOrAdmin()
        {
            string roleType = GetUserRoleType();
            return roleType == "Owner" || roleType == "Admin";
        }

        private long GetCompanyId()
        {
            // The first matching claim wins; a missing claim becomes an empty string, which
            // long.TryParse rejects, so the error message then carries an empty value. Example:
            // "15" gives 15, while "abc" or no claim throws.
            string? companyIdClaim = _principal.Claims
                .FirstOrDefault(p => p.Type == "company_id")?.Value ?? string.Empty;

            if (long.TryParse(companyIdClaim, out long result))
            {
                return result;
            }

            throw new UnauthorizedAccessException(
                string.Format(Resources.Error_UnauthorizedAccess, "company_id", companyIdClaim));
        }

        /// <summary>
        /// Like the company id, a missing or non-numeric user_id claim throws UnauthorizedAccessException.
        /// </summary>
        private long GetUserId()
        {
            string? userIdClaim = _principal.Claims
                .FirstOrDefault(p => p.Type == "user_id")?.Value ?? string.Empty;

            if (long.TryParse(userIdClaim, out long result))
            {
                return result;
            }

            throw new UnauthorizedAccessException(
                string.Format(Resources.Error_UnauthorizedAccess, "user_id", userIdClaim));
        }

        private string GetUserEmail()
        {
            return _principal.GetUserEmail();
        }

        /// <summary>
        /// Unlike the company id this never throws: "42" yields 42, and an absent or non-numeric
        /// claim yields 0, so 0 means no usable value.
        /// </summary>
        private long GetLastLoggedCompanyId()
        {
            string? companyIdClaim = _principal.Claims
                .FirstOrDefault(p => p.Type == "last_logged_company_id")?.Value ?? string.Empty;

            if (long.TryParse(companyIdClaim, out long result))
            {
                return result;
            }

            return 0;
        }

        private string GetUserRoleType()
        {
            string? roleType = _principal.Claims
                .FirstOrDefault(p => p.Type == "user_role")?.Value ?? string.Empty;

            // An empty user_role value is treated the same as a missing one.
            if (!string.IsNullOrEmpty(roleType))
            {
                return roleType;
            }

            // The message is built from CompanyId and UserId, so when those claims are missing
            // too, their UnauthorizedAccessException surfaces instead of this one.
            throw new ResourceIsForbiddenException(
                string.Format(Resources.Error_UserRoleNotFound, CompanyId, UserId));
        }

        private string GetConnectionId()
        {
            // This claim is optional, and its absence is reported as an empty string, never as an
            // exception.
            return _principal.Claims.FirstOrDefault(p => p.Type == "connection_id")?.Value ?? string.Empty;
        }
    }
}
