/*
 * Exposes document-rights operations within a subscription as thin async wrappers over the REST
 * interface built by the base class. Each method creates an API service over the shared HTTP
 * client and awaits one call inside the base error wrapper. The wrapper turns a Refit ApiException
 * into a FileCloudException that carries the status code and a message joined from the exception
 * text and the server's content or validation errors; other exceptions pass through unchanged.
 * Setting and removing rights each have two overloads: the setters take a rights object or an
 * invitation, and the removers take a numeric user id or an email address.
 */
using Ralrevio.FileCloud.Client.Interfaces;
using Ralrevio.FileCloud.Client.Options;
using Ralrevio.FileCloud.XchangeObjects.Models;

namespace Ralrevio.FileCloud.Client.Services
{
    /// <summary>
    /// Client service for document rights.
    /// </summary>
    /// <seealso cref="RalrevioClientBase" />
    /// <seealso cref="IRalrevioDocumentRightsClient" />
    public class RalrevioDocumentRightsClient : RalrevioClientBase, IRalrevioDocumentRightsClient
    {
        #region Public Constructors

        /// <summary>
        /// Initializes instance of <see cref="RalrevioDocumentRightsClient"/>.
        /// </summary>
        /// <param name="httpMessageHandler">The HTTP message handler.</param>
        /// <param name="options">The options.</param>
        /// <exception cref="ArgumentNullException">BaseUrl</exception>
        public RalrevioDocumentRightsClient(HttpMessageHandler? httpMessageHandler, RalrevioFileCloudClientOptions options)
            : base(httpMessageHandler, options)
        {
        }

        /// <summary>
        /// Initializes instance of <see cref="RalrevioDocumentRightsClient"/>.
        /// </summary>
        /// <param name="httpClient">The HTTP client.</param>
        /// <exception cref="ArgumentNullException">httpClient</exception>
        public RalrevioDocumentRightsClient(HttpClient httpClient)
            : base(httpClient)
        {
        }

        #endregion Public Constructors

        #region Public Methods

        /// <inheritdoc/>
        public async Task SetUserRightsForDocument(Guid subscriptionId, Guid documentId, UserRights userRights)
        {
            // The non-generic wrapper is used because this call returns no value.
            await InvokeWithErrorHandling(async () =>
            {
                // A new Refit proxy is built for every call, and all of them share one HttpClient
                // and its base address.
                await CreateApiService().SetDocumentRights(subscriptionId, documentId, userRights)
                    .ConfigureAwait(false);
            });
        }

        /// <inheritdoc/>
        public async Task<DocumentRights> GetUserRightsForDocument(Guid subscriptionId, Guid documentId)
        {
            // The generic wrapper passes back the deserialized result; JSON property names are
            // camel-cased by the base class's Newtonsoft settings.
            return await InvokeWithErrorHandling(async () =>
            {
                return await CreateApiService().GetUserRightsForDocument(subscriptionId, documentId)
                    .ConfigureAwait(false);
            });
        }

        /// <inheritdoc/>
        public async Task<IEnumerable<DocumentRights>> GetAllUsersDocumentRights(Guid subscriptionId)
        {
            // No document id is passed, so this query covers the whole subscription rather than
            // one document.
            return await InvokeWithErrorHandling(async () =>
            {
                return await CreateApiService().GetAllUsersDocumentRights(subscriptionId)
                    .ConfigureAwait(false);
            });
        }

        /// <inheritdoc/>
        public async Task<IEnumerable<UserRights>> GetAllUserRightsForDocument(Guid subscriptionId, Guid documentId)
        {
            // This is scoped to a single document and returns one rights entry per user who holds
            // rights on it.
            return await InvokeWithErrorHandling(async () =>
            {
                return await CreateApiService().GetAllUsersWithRightsForDocument(subscriptionId, documentId)
                    .ConfigureAwait(false);
            });
        }

        /// <inheritdoc/>
        public async Task RemoveUserRightsForDocument(Guid subscriptionId, Guid documentId, long userId)
        {
            // Here the user is identified by the numeric id.
            await InvokeWithErrorHandling(async () =>
            {
                await CreateApiService().RemoveDocumentRights(subscriptionId, documentId, userId)
                   .ConfigureAwait(false);
            });
        }

        /// <inheritdoc/>
        public async Task SetUserRightsForDocument(Guid subscriptionId, Guid documentId, DocumentRightsInvitation invitation)
        {
            // This shares its name with the first setter, and the compiler picks between them by
            // whether a UserRights or a DocumentRightsInvitation is passed.
            await InvokeWithErrorHandling(async () =>
            {
                await CreateApiService().SetDocumentRights(subscriptionId, documentId, invitation)
                    .ConfigureAwait(false);
            });
        }

        /// <inheritdoc/>
        public async Task RemoveUserRightsForDocument(Guid subscriptionId, Guid documentId, string userEmail)
        {
            // This overload identifies the user by email address instead of the numeric id, and
            // the API method is chosen by the string argument type.
            await InvokeWithErrorHandling(async () =>
            {
                await CreateApiService().RemoveDocumentRights(subscriptionId, documentId, userEmail)
                   .ConfigureAwait(false);
            });
        }

        #endregion Public Methods
    }
}
