using Ralrevio.FileCloud.Client.Exceptions;
using Ralrevio.FileCloud.Client.Interfaces;
using Ralrevio.FileCloud.Client.Options;
using Ralrevio.FileCloud.XchangeObjects.Models;
using Version = Ralrevio.FileCloud.XchangeObjects.Models.Version;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Ralrevio.FileCloud.Client.Services
{
    /// <summary>
    /// Service for managing versions.
    /// </summary>
    /// <seealso cref="Ralrevio.FileCloud.Client.Services.RalrevioClientBase" />
    /// <seealso cref="Ralrevio.FileCloud.Client.Interfaces.IRalrevioVersionClient" />
    public class RalrevioVersionClient : RalrevioClientBase, IRalrevioVersionClient
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="RalrevioVersionClient"/> class.
        /// </summary>
        /// <param name="httpMessageHandler"> Message handler for add headers to HTTP requests. </param>
        /// <param name="options"> File cloud client options. </param>
        public RalrevioVersionClient(System.Net.Http.HttpMessageHandler httpMessageHandler, RalrevioFileCloudClientOptions options)
            : base(httpMessageHandler, options)
        {
        }
        /// <summary>
        /// Initializes a new instance of the <see cref="RalrevioVersionClient"/> class.
        /// </summary>
        /// <param name="httpClient">The HTTP client.</param>
        public RalrevioVersionClient(System.Net.Http.HttpClient httpClient)
            : base(httpClient)
        {
        }
        /// <inheritdoc />
        /// <exception cref="FileCloudException">
        /// SubscriptionId - Subscription not found
        /// VersionId - Version not found
        /// VersionId - Version is not a part of subscription.
        /// </exception>
        public async Task<Version> GetVersionAsync(System.Guid subscriptionId, System.Guid versionId)
        {
            // Both ids are required, because a version that exists but belongs to another
            // subscription is reported as its own failure.
            return await InvokeWithErrorHandling(async () =>
            {
                return await CreateApiService().GetVersionAsync(subscriptionId, versionId).ConfigureAwait(false);
            });
        }

        /// <inheritdoc />
        /// <exception cref="FileCloudException">
        /// SubscriptionId - Subscription not found
        /// </exception>
        public async Task<IEnumerable<Version>> GetAllVersionsAsync(System.Guid subscriptionId)
        {
            // Only the subscription is validated here. An unknown subscription fails rather than
            // returning an empty sequence, as documented above.
            return await InvokeWithErrorHandling(async () =>
            {
                return await CreateApiService().GetAllVersionsAsync(subscriptionId).ConfigureAwait(false);
            });
        }

        /// <inheritdoc />
        /// <exception cref="FileCloudException">
        /// SubscriptionId - Subscription not found
        /// </exception>
        public async Task<System.Guid> CreateVersionAsync(System.Guid subscriptionId, CreateVersion payload)
        {
            // The returned Guid is the new version's id. It is the value to pass later to
            // GetVersionAsync or RestoreVersionAsync.
            return await InvokeWithErrorHandling(async () =>
            {
                return await CreateApiService().CreateVersionAsync(subscriptionId, payload).ConfigureAwait(false);
            });
        }

        /// <inheritdoc />
        public async Task<System.IO.Stream> CreateVersionV2Async(System.Guid subscriptionId, CreateVersion payload)
        {
            // The V2 variant returns a stream rather than an id. The caller takes ownership of
            // that stream and must dispose it.
            return await InvokeWithErrorHandling(async () =>
            {
                return await CreateApiService().CreateVersionV2Async(subscriptionId, payload).ConfigureAwait(false);
            });
        }

        /// <inheritdoc />
        /// <exception cref="FileCloudException">
        /// VersionId - Version not found
        /// SubscriptionId - Subscription not found
        /// </exception>
        public async Task RestoreVersionAsync(System.Guid subscriptionId, System.Guid versionId, bool isDesktop = true, string desktopFolderName = null)
        {
            // isDesktop defaults to true and desktopFolderName to null. Callers that omit them get
            // the desktop restore without a folder name.
            await InvokeWithErrorHandling(async () =>
            {
                await CreateApiService().RestoreVersionAsync(subscriptionId, versionId, isDesktop, desktopFolderName).ConfigureAwait(false);
            });
        }

        /// <inheritdoc />
        /// <exception cref="FileCloudException">
        /// VersionId - Version not found
        /// SubscriptionId - Subscription not found
        /// </exception>
        public async Task RestoreVersionV2Async(System.Guid subscriptionId, System.Guid versionId, System.IO.Stream versionDocuments)
        {
            // The caller supplies the documents as a stream, which is passed on as is. It must
            // still be readable when the request runs.
            await InvokeWithErrorHandling(async () =>
            {
                await CreateApiService().RestoreVersionV2Async(subscriptionId, versionId, versionDocuments).ConfigureAwait(false);
            });
        }
    }
}
