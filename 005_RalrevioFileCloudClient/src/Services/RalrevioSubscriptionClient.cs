using Ralrevio.FileCloud.Client.Exceptions;
using Ralrevio.FileCloud.Client.Interfaces;
using Ralrevio.FileCloud.Client.Options;
using Ralrevio.FileCloud.XchangeObjects.Models;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Ralrevio.FileCloud.Client.Services
{
    /// <summary>
    /// Service for managing subscriptions in file cloud.
    /// </summary>
    /// <seealso cref="Ralrevio.FileCloud.Client.Services.RalrevioClientBase" />
    /// <seealso cref="Ralrevio.FileCloud.Client.Interfaces.IRalrevioSubscriptionClient" />
    public class RalrevioSubscriptionClient : RalrevioClientBase, IRalrevioSubscriptionClient
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="RalrevioSubscriptionClient"/> class.
        /// </summary>
        /// <param name="httpMessageHandler"> Message handler for add headers to HTTP requests. </param>
        /// <param name="options"> File cloud client options. </param>
        public RalrevioSubscriptionClient(System.Net.Http.HttpMessageHandler httpMessageHandler, RalrevioFileCloudClientOptions options)
            : base(httpMessageHandler, options)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RalrevioSubscriptionClient"/> class.
        /// </summary>
        /// <param name="httpClient">The HTTP client.</param>
        public RalrevioSubscriptionClient(System.Net.Http.HttpClient httpClient)
            : base(httpClient)
        {
        }

        /// <inheritdoc />
        /// <exception cref="FileCloudException">
        /// subscriptionId - Subscription not found
        /// </exception>
        public async Task<Subscription> GetSubcriptionAsync(System.Guid subscriptionId)
        {
            // The service is created inside the delegate, so it is built only when the wrapped
            // call runs. Every method in this class follows the same pattern.
            return await InvokeWithErrorHandling(async () =>
            {
                // ConfigureAwait(false) stops the continuation from resuming on the caller's
                // synchronization context. Keep it on every inner await so the methods behave the
                // same way.
                return await CreateApiService().GetSubcriptionAsync(subscriptionId).ConfigureAwait(false);
            });
        }

        /// <inheritdoc />
        /// <exception cref="FileCloudException">
        /// subscriptionId - Subscription not found
        /// </exception>
        public async Task<IEnumerable<Subscription>> GetSubcriptionsAsync()
        {
            // The delegate returns the whole sequence. How an empty list arrives is decided by the
            // service and the API service, not here.
            return await InvokeWithErrorHandling(async () =>
            {
                return await CreateApiService().GetSubcriptionsAsync().ConfigureAwait(false);
            });
        }

        /// <inheritdoc />
        /// <exception cref="FileCloudException">
        /// subscriptionId - Subscription not found
        /// subscriptionId - Subscription is not your subscription. You aren't member of this subscription.
        /// </exception>
        public async Task UpdateSubcriptionAsync(System.Guid subscriptionId, UpdateSubscription subscription)
        {
            // Nothing is returned, so success can only be seen as the absence of an exception. The
            // exception list above names ownership and membership as failure reasons.
            await InvokeWithErrorHandling(async () =>
            {
                await CreateApiService().UpdateSubcriptionAsync(subscriptionId, subscription).ConfigureAwait(false);
            });
        }

        /// <inheritdoc />
        /// <exception cref="FileCloudException">
        /// subscriptionId - Unauthorized
        /// subscriptionId - Subscription not found
        /// subscriptionId - Subscription is not your subscription. You aren't member of this subscription.
        /// </exception>
        public async Task DeleteSubcriptionAsync(System.Guid subscriptionId)
        {
            // This is the ordinary delete. The hard delete below lists "state not marked for
            // permamently deletion" as a failure, so callers must run this first.
            await InvokeWithErrorHandling(async () =>
            {
                await CreateApiService().DeleteSubcriptionAsync(subscriptionId).ConfigureAwait(false);
            });
        }

        /// <inheritdoc />
        /// <exception cref="FileCloudException">
        /// subscriptionId - Unauthorized
        /// subscriptionId - Subscription not found
        /// subscriptionId - Subscription is not your subscription. You aren't member of this subscription.
        /// subscriptionId - Subscription's state not marked for permamently deletion
        /// </exception>
        public async Task HardDeleteSubcriptionAsync(System.Guid subscriptionId)
        {
            // This only succeeds after the subscription has reached the marked state. Calling it
            // straight after creation would hit the documented state error.
            await InvokeWithErrorHandling(async () =>
            {
                await CreateApiService().HardDeleteSubcriptionAsync(subscriptionId).ConfigureAwait(false);
            });
        }

        /// <inheritdoc />
        /// <exception cref="FileCloudException">
        /// subscriptionId - Subscription is not your subscription. You aren't member of this subscription.
        /// subscriptionId - Subscription not found
        /// UserEmail - User not found
        /// Role - role doesn't exist
        /// UserEmail - User is inactive
        /// UserEmail - Cannot invite yourself to subscription
        /// subscriptionId - Cannot set roles in shared subscription
        /// </exception>
        public async Task SetUserRoleInSubscription(System.Guid subscriptionId, SetUserRole userRole)
        {
            // The documented errors include inviting yourself and using a shared subscription.
            // Both are checked by the service, so this method passes userRole through unchanged.
            await InvokeWithErrorHandling(async () =>
            {
                await CreateApiService().SetUserRoleInSubscription(subscriptionId, userRole).ConfigureAwait(false);
            });
        }

        /// <inheritdoc />
        /// <exception cref="FileCloudException">
        /// subscriptionId - Subscription is not your subscription. You aren't member of this subscription.
        /// subscriptionId - Subscription not found
        /// subscriptionId - Cannot set roles in shared subscription
        /// </exception>
        public async Task<GetRole> GetCurrentUserRole(System.Guid subscriptionId)
        {
            // The role is read for the current caller only, so no user identifier is sent.
            return await InvokeWithErrorHandling(async () =>
            {
                return await CreateApiService().GetCurrentUserRole(subscriptionId).ConfigureAwait(false);
            });
        }

        /// <inheritdoc />
        /// <exception cref="FileCloudException">
        /// UserId - User not found
        /// subscriptionId - Subscription not found
        /// subscriptionId - Subscription is not your subscription. You aren't member of this subscription.
        /// subscriptionId - Owner cannot be removed
        /// subscriptionId - Owner cannot remove himself from active subscription
        /// subscriptionId - Cannot remove users from shared subscription
        /// </exception>
        public async Task RemoveUserFromSubscriptionById(System.Guid subscriptionId, long userId, bool doNotSendInfoEmail, string contactEmail, string contactPhone)
        {
            // The argument order differs from this method's own signature. The API call expects
            // contactEmail and contactPhone before doNotSendInfoEmail. The two strings share a
            // type, so swapping them would still compile and send them the wrong way round.
            await InvokeWithErrorHandling(async () =>
            {
                // The order here is subscriptionId, userId, contactEmail, contactPhone,
                // doNotSendInfoEmail. Keep it matched to the API service, not to the public
                // parameter list.
                await CreateApiService().RemoveUserFromSubscriptionById(subscriptionId, userId, contactEmail, contactPhone, doNotSendInfoEmail).ConfigureAwait(false);
            });
        }

        /// <inheritdoc />
        /// <exception cref="FileCloudException">
        /// UserId - User not found
        /// subscriptionId - Subscription not found
        /// subscriptionId - Subscription is not your subscription. You aren't member of this subscription.
        /// subscriptionId - Owner cannot be removed
        /// subscriptionId - Owner cannot remove himself from active subscription
        /// subscriptionId - Cannot remove users from shared subscription
        /// </exception>
        public async Task RemoveUserFromSubscriptionByEmail(System.Guid subscriptionId, string email, bool doNotSendInfoEmail, string contactEmail, string contactPhone)
        {
            // This does the same as the removal by id, but selects the user by email. The same
            // reordering of the contact arguments applies below.
            await InvokeWithErrorHandling(async () =>
            {
                // contactEmail and contactPhone are both strings and come before the flag.
                // Transposing them would not cause a compile error.
                await CreateApiService().RemoveUserFromSubscriptionByEmail(subscriptionId, email, contactEmail, contactPhone, doNotSendInfoEmail).ConfigureAwait(false);
            });
        }

        /// <inheritdoc />
        /// <exception cref="FileCloudException">
        /// subscriptionId - Subscription is not your subscription. You aren't member of this subscription.
        /// subscriptionId - Owner cannot be removed
        /// subscriptionId - Owner cannot remove himself from subscription
        /// userEmail - User is not invited
        /// subscriptionId - Cannot remove users from shared subscription
        /// </exception>
        public async Task DeleteSubscriptionInvitation(System.Guid subscriptionId, string email, bool doNotSendInfoEmail, string contactEmail, string contactPhone)
        {
            // This withdraws a pending invitation rather than removing a member. "User is not
            // invited" is its own failure case.
            await InvokeWithErrorHandling(async () =>
            {
                // Same argument reordering as the removal methods: contact details first, the
                // suppress-email flag last.
                await CreateApiService().DeleteSubscriptionInvitation(subscriptionId, email, contactEmail, contactPhone, doNotSendInfoEmail).ConfigureAwait(false);
            });
        }

        /// <inheritdoc />
        /// <exception cref="FileCloudException">
        /// subscriptionId - Subscription is not your subscription. You aren't member of this subscription.
        /// subscriptionId - Subscription not found
        /// subscriptionId - Cannot set roles in shared subscription
        /// </exception>
        public async Task<IEnumerable<GetSubscriptionRole>> GetAllSubscriptionUsers(System.Guid subscriptionId)
        {
            // Each entry pairs a user with a role. The exceptions documented for this method
            // repeat the shared-subscription role error.
            return await InvokeWithErrorHandling(async () =>
            {
                return await CreateApiService().GetAllSubscriptionUsers(subscriptionId).ConfigureAwait(false);
            });
        }

        /// <inheritdoc />
        /// <exception cref="FileCloudException">
        /// name - Subscription with that name already exists
        /// </exception>
        public async Task<SubscriptionWithFolder> CreateSubscriptionWithFolder(string subscriptionName, string folderName)
        {
            // Both names are forwarded as given. A duplicate subscription name is reported by the
            // service, not checked here.
            return await InvokeWithErrorHandling(async () =>
            {
                return await CreateApiService().CreateSubscriptionWithFolder(subscriptionName, folderName).ConfigureAwait(false);
            });
        }
    }
}
