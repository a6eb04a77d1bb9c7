using Ralrevio.FileCloud.Client.Exceptions;
using Ralrevio.FileCloud.Client.Interfaces;
using Ralrevio.FileCloud.Client.Options;

namespace Ralrevio.FileCloud.Client.Services
{
    /// <summary>
    /// Client service for administration.
    /// </summary>
    /// <seealso cref="RalrevioClientBase" />
    /// <seealso cref="IRalrevioAdministrationClient" />
    public class RalrevioAdministrationClient : RalrevioClientBase, IRalrevioAdministrationClient
    {
        #region Public Constructors

        /// <summary>
        /// Initializes instance of <see cref="RalrevioAdministrationClient"/>.
        /// </summary>
        /// <param name="httpMessageHandler">The HTTP message handler.</param>
        /// <param name="options">The options.</param>
        /// <exception cref="ArgumentNullException">BaseUrl</exception>
        public RalrevioAdministrationClient(HttpMessageHandler? httpMessageHandler, RalrevioFileCloudClientOptions options)
            : base(httpMessageHandler, options)
        {
        }

        /// <summary>
        /// Initializes instance of <see cref="RalrevioAdministrationClient"/>.
        /// </summary>
        /// <param name="httpClient">The HTTP client.</param>
        /// <exception cref="ArgumentNullException">httpClient</exception>
        public RalrevioAdministrationClient(HttpClient httpClient)
            : base(httpClient)
        {
        }

        #endregion Public Constructors

        #region Public Methods

        ///<inheritdoc/>
        public async Task TransferSubscription(Guid subscriptionId, string inviterEmail, string newUserEmail)
        {
            // Refit API failures surface as FileCloudException. Any other exception passes through
            // unchanged.
            await InvokeWithErrorHandling(async () =>
            {
                // A new Refit service is built for each call on the shared HttpClient, so the base
                // address and handler come from the constructor.
                await CreateApiService().TransferSubscription(subscriptionId, inviterEmail, newUserEmail)
                    .ConfigureAwait(false);
            });
        }

        #endregion Public Methods
    }
}
