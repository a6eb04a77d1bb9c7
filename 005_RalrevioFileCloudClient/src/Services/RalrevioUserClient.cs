using Ralrevio.FileCloud.Client.Exceptions;
using Ralrevio.FileCloud.Client.Interfaces;
using Ralrevio.FileCloud.Client.Options;
using Ralrevio.FileCloud.XchangeObjects.Models;
using System.Threading.Tasks;

namespace Ralrevio.FileCloud.Client.Services
{
    /// <summary>
    /// Service for managing users.
    /// </summary>
    /// <seealso cref="Ralrevio.FileCloud.Client.Services.RalrevioClientBase" />
    /// <seealso cref="Ralrevio.FileCloud.Client.Interfaces.IRalrevioUserClient" />
    public class RalrevioUserClient : RalrevioClientBase, IRalrevioUserClient
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="RalrevioUserClient"/> class.
        /// </summary>
        /// <param name="httpMessageHandler"> Message handler for add headers to HTTP requests. </param>
        /// <param name="options"> File cloud client options. </param>
        public RalrevioUserClient(System.Net.Http.HttpMessageHandler httpMessageHandler, RalrevioFileCloudClientOptions options)
            : base(httpMessageHandler, options)
        {

        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RalrevioUserClient"/> class.
        /// </summary>
        /// <param name="httpClient">The HTTP client.</param>
        public RalrevioUserClient(System.Net.Http.HttpClient httpClient)
           : base(httpClient)
        {

        }
        /// <inheritdoc />
        public async Task<User> GetCurrentUserInfo()
        {
            // Takes no identifier and reads whoever the configured client is acting for.
            return await InvokeWithErrorHandling(async () =>
            {
                return await CreateApiService().GetCurrentUserInfo().ConfigureAwait(false);
            });
        }

        /// <inheritdoc />
        public async Task DeleteCurrentUser()
        {
            // Deletes the account the client is acting for. Any call made afterwards with the same
            // client would then refer to a deleted user.
            await InvokeWithErrorHandling(async () =>
            {
                await CreateApiService().DeleteCurrentUser().ConfigureAwait(false);
            });
        }
    }
}
