namespace Ralrevio.Esw.Base.Services
{
    /// <summary>
    /// Onformation about active (logged) user.
    /// </summary>
    public interface IActiveUserInfoService
    {
        /// <summary>
        /// Companye id of logged company.
        /// </summary>
        long CompanyId { get; }

        /// <summary>
        /// Id of the last logged company.
        /// </summary>
        long LastLoggedCompanyId { get; }

        /// <summary>
        /// User id.
        /// </summary>
        long UserId { get; }

        /// <summary>
        /// User email.
        /// </summary>
        string UserEmail { get; }

        /// <summary>
        /// Id of the SignalR connection.
        /// </summary>
        string ConnectionId { get; }

        /// <summary>
        /// Gets a value indicationg whether an active user is resource owner.
        /// </summary>
        /// <param name="resourceUserId">User id of the resource.</param>
        /// <returns><c>true when active user is resource owner; otherwise <c>false</c>.</c></returns>
        bool IsResourceOwner(long resourceUserId);

        /// <summary>
        /// Gets a value indicationg whether a resource belongs to an actively logged user's company.
        /// </summary>
        /// <param name="resourceCompanyId">Company id of the resource.</param>
        /// <returns><c>true when owner's id is the active user's company id; otherwise <c>false</c>.</c></returns>
        bool IsCompanyResource(long resourceCompanyId);

        /// <summary>
        /// Gets a value indicationg whether actively logged user is owner of a given company.
        /// </summary>
        /// <param name="resourceCompanyId">Id of the company of a resource.</param>
        /// <returns><c>true when actively logged user is owner; otherwise <c>false</c>.</c></returns>
        bool IsCompanyOwner(long resourceCompanyId);

        /// <summary>
        /// Gets a value indicationg whether actively logged user is owner of active company or has admin role.
        /// </summary>
        bool IsCompanyOwnerOrAdmin();
    }
}
