using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using Ralrevio.Esw.DesktopInternal.Sdk.Models;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Interfaces
{
    /// <summary>
    /// Each method takes companyId, which the route needs, although the XML comments leave it out.
    /// Overloads tell apart rights set by user id from rights set by email invitation.
    /// </summary>
    public interface IRalrevioDocumentRightsClient
    {
        /// <summary>
        /// Sets user rights to document with specified rights.
        /// </summary>
        /// <param name="documentId"></param>
        /// <param name="userRights"></param>
        /// <returns></returns>
        Task SetUserRightsForDocument(long companyId, Guid documentId, UserRights userRights);

        /// <summary>
        /// Gets user rights to document.
        /// </summary>
        /// <param name="documentId"></param>
        Task<DocumentRights> GetUserRightsForDocument(long companyId, Guid documentId);

        /// <summary>
        /// Gets user rights to all user documents.
        /// </summary>
        /// <param name="companyId"></param>
        Task<IEnumerable<DocumentRights>> GetAllUsersDocumentRights(long companyId);

        /// <summary>
        /// Gets all users with rights for specific document.
        /// </summary>
        /// <param name="documentId"></param>
        Task<IEnumerable<UserRights>> GetAllUserRightsForDocument(long companyId, Guid documentId);
              
        /// <summary>
        /// Removes the user's rights for a document.
        /// </summary>
        /// <param name="documentId"></param>
        /// <param name="userId"></param>
        Task RemoveUserRightsForDocument(long companyId, Guid documentId, long userId);

        /// <summary>
        /// Sets user rights to document by email invitation, with specified rights.
        /// </summary>
        /// <param name="documentId"></param>
        /// <param name="invitation"></param>
        Task SetUserRightsForDocument(long companyId, Guid documentId, DocumentRightsInvitation invitation);

        /// <summary>
        /// Removes the user's rights for a document.
        /// </summary>
        /// <param name="documentId"></param>
        /// <param name="userEmail"></param>
        Task RemoveUserRightsForDocument(long companyId, Guid documentId, string userEmail);
    }
}
