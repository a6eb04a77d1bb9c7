using IdentityModel.Client;
using Ralrevio.Utils;
using System;
using System.Net;
using System.Net.Http;
using System.Threading.Tasks;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Service to discover Identity.Server and connect to them and then request users actions.
    /// </summary>
    public class IdentityClient
    {
        private readonly string _clientSecret;
        private readonly Internal.IIdentityClientInternal _identityClient;
        private readonly IHttpClientFactory _httpClientFactory;

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="clientId">Client ID, registered in Identity.Server.</param>
        /// <param name="identityServerUri">Identity Server URI.</param>
        public IdentityClient(string clientId, Uri identityServerUri) : this(clientId, null, identityServerUri)
        {
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="clientId">Client ID, registered in Identity.Server.</param>
        /// <param name="clientSecret">Client secret.</param>
        /// <param name="identityServerUri">Identity Server URI.</param>
        public IdentityClient(string clientId, string clientSecret, Uri identityServerUri)
            : this(clientId, clientSecret, identityServerUri, new ResilientHttpClientFactory())
        { }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="clientId">Client ID, registered in Identity.Server.</param>
        /// <param name="identityServerUri">Identity Server URI.</param>
        /// <param name="httpClientFactory">Http client factory.</param>
        public IdentityClient(string clientId, Uri identityServerUri, IHttpClientFactory httpClientFactory)
            : this(clientId, null, identityServerUri, httpClientFactory)
        { }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="clientId">Client ID, registered in Identity.Server.</param>
        /// <param name="clientSecret">Client secret.</param>
        /// <param name="identityServerUri">Identity Server URI.</param>
        /// <param name="httpClientFactory">Http client factory.</param>
        public IdentityClient(string clientId, string clientSecret, Uri identityServerUri, IHttpClientFactory httpClientFactory)
            : this(new IdentityClientSettings(clientId, identityServerUri, httpClientFactory) { ClientSecret = clientSecret })
        {
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="settings"></param>
        public IdentityClient(IdentityClientSettings settings)
        {
            // Settings is dereferenced without a check, so a null settings object throws
            // NullReferenceException here. The settings constructor has already rejected a blank
            // client id, a null server URI and a null factory.
            ClientId = settings.ClientId;
            _clientSecret = settings.ClientSecret;
            IdentityServerUri = settings.IdentityServerUri;
            _httpClientFactory = settings.HttpClientFactory;

            RegisterUri = settings.RegisterUri ?? new Uri(IdentityServerUri, "api/account/Register/");
            ConfirmationEmailUri = settings.ConfirmationEmailUri ?? new Uri(IdentityServerUri, "api/account/SendConfirmationEmail/");
            ResetPasswordUri = settings.ResetPasswordUri ?? new Uri(IdentityServerUri, "api/account/SendResetPasswordEmail/");
            SetPasswordUri = settings.SetPasswordUri ?? new Uri(IdentityServerUri, "api/account/SendSetPasswordEmail/");

            // The internal client gets the same factory and server URI as the account calls, so
            // both share one resilience policy and one circuit breaker.
            _identityClient = new Internal.IdentityClientInternal(IdentityServerUri, _httpClientFactory, settings.RequireHttps);
        }

        /// <summary>
        /// Gets the uri of the identity server.
        /// </summary>
        public Uri IdentityServerUri { get; }

        /// <summary>
        /// Gets the register URI.
        /// </summary>
        protected Uri RegisterUri { get; }

        /// <summary>
        /// Gets the confirmation email URI.
        /// </summary>
        protected Uri ConfirmationEmailUri { get; }

        /// <summary>
        /// Gets the reset password URI.
        /// </summary>
        protected Uri ResetPasswordUri { get; }

        /// <summary>
        /// Gets the set password URI.
        /// </summary>
        protected Uri SetPasswordUri { get; }

        /// <summary>
        /// Gets the clientId of the identity server.
        /// </summary>
        public string ClientId { get; }

        /// <summary>
        /// Gets or sets the timeout time span for identity server.
        /// </summary>
        public TimeSpan TimeoutForIdentityServer
        {
            // The timeout is held only by the internal client; this property has no field of its
            // own.
            get { return _identityClient.TimeoutForIdentityServer; }
            set { _identityClient.TimeoutForIdentityServer = value; }
        }

        /// <summary>
        /// Gets user info from Identity.Server.
        /// </summary>
        /// <param name="userName">User name.</param>
        /// <param name="password">Password.</param>
        /// <returns></returns>
        public async Task<UserInfoResponse> GetUserInfoAsync(string userName, string password)
            => await GetUserInfoAsync(userName, password, null);

        /// <summary>
        /// Gets user info from Identity.Server.
        /// </summary>
        /// <param name="userName">User name.</param>
        /// <param name="password">Password.</param>
        /// <param name="scope">Scopes.</param>
        /// <returns></returns>
        public async Task<UserInfoResponse> GetUserInfoAsync(string userName, string password, string scope)
        {
            // The client secret may be null when the instance was built by a constructor that
            // takes no secret.
            return await _identityClient.GetUserInfoAsync(ClientId, _clientSecret, userName, password, scope);
        }

        /// <summary>
        /// Register new user to Idenity.Server.
        /// </summary>
        /// <param name="newUser">New user.</param>
        /// <returns>Asynchronous result of register action.</returns>
        public async Task<ApiResult<RegisterResult>> RegisterUserAsync(RegisterData newUser)
        {
            ApiResult<RegisterResult> result;

            // A fresh HttpClient and handler chain is built for each call and disposed afterwards,
            // so nothing keeps connections between calls.
            using (var client = CreateHttpClient())
            {
                result = await client.PostAsync<RegisterResult>(RegisterUri, newUser);
            }

            // The server may return an empty or non-JSON body on failure, which leaves Data null.
            // Filling it in keeps result.Data non-null for callers, and RegisterResult.State can
            // then be read from the status code.
            if (result.Data == null)
            {
                result.Data = new RegisterResult();
            }
            // State and IsError are derived only from this status code, never from the body.
            result.Data.ApiStatusCode = result.StatusCode;

            return result;
        }

        /// <summary>
        /// Sends confirm email to user on identity server.
        /// </summary>
        /// <param name="userId">Id of user on whom confirm will be sent.</param>
        public async Task<ApiResult<ConfirmationEmailResult>> SendConfirmationEmail(long userId)
        {
            // The numeric id is sent as a string in the same userId query field as an e-mail, so
            // the server tells the two apart by content.
            return await SendConfirmationEmailCore(userId.ToString(), null);
        }

        /// <summary>
        /// Sends confirm email to user on identity server.
        /// </summary>
        /// <param name="userId">Id of user on whom confirm will be sent.</param>
        /// <param name="returnUrl">Url to which you want to come to back</param>
        public async Task<ApiResult<ConfirmationEmailResult>> SendConfirmationEmail(long userId, string returnUrl)
        {
            return await SendConfirmationEmailCore(userId.ToString(), returnUrl);
        }

        /// <summary>
        /// Sends confirm email to user on identity server.
        /// </summary>
        /// <param name="userEmail">Email of user on whom confirm will be sent.</param>
        public async Task<ApiResult<ConfirmationEmailResult>> SendConfirmationEmail(string userEmail)
        {
            return await SendConfirmationEmailCore(userEmail, null);
        }

        /// <summary>
        /// Sends confirm email to user on identity server.
        /// </summary>
        /// <param name="userEmail">Email of user on whom confirm will be sent.</param>
        public async Task<ApiResult<ConfirmationEmailResult>> SendConfirmationEmail(string userEmail, string returnUrl)
        {
            return await SendConfirmationEmailCore(userEmail, returnUrl);
        }

        private async Task<ApiResult<ConfirmationEmailResult>> SendConfirmationEmailCore(string userId, string returnUrl)
        {
            // The anonymous object's property names become the query parameter names, userId and
            // returnUrl, so renaming these locals changes the request.
            var parameters = new
            {
                userId,
                returnUrl
            };

            ApiResult<ConfirmationEmailResult> result;

            using (var client = CreateHttpClient())
            {
                result = await client.GetAsync<ConfirmationEmailResult>(ConfirmationEmailUri, parameters);
            }

            // Any body the server sent is discarded. Data is always replaced by an outcome derived
            // from the status code and the first error code.
            result.Data = ConfirmationEmailResult.Failed;

            // Only 200 counts as success; any other 2xx falls through and is reported as Failed.
            if (result.StatusCode == HttpStatusCode.OK)
            {
                result.Data = ConfirmationEmailResult.Ok;
            }
            else if (result.StatusCode == HttpStatusCode.NotFound && result.HasErrors)
            {
                // Only the first error is read. A 404 with an unknown code stays Failed.
                var error = result.Errors[0].Code;

                if (error == "user_does_not_exist")
                {
                    result.Data = ConfirmationEmailResult.UserDoesNotExist;
                }
                else if (error == "email_already_confirmed")
                {
                    result.Data = ConfirmationEmailResult.EmailAlreadyConfirmed;
                }
            }
            return result;
        }

        /// <summary>
        /// Reset the user password.
        /// </summary>
        /// <param name="userId"> // Id of users whose password should be reset.</param>
        public async Task<ApiResult<PasswordEmailResult>> SendResetPasswordEmail(long userId)
        {
            // The flag true selects ResetPasswordUri and false selects SetPasswordUri.
            return await SendPasswordEmailCore(true, userId.ToString(), null);
        }

        /// <summary>
        /// Reset the user password.
        /// </summary>
        /// <param name="userId"> // Id of users whose password should be reset.</param>
        /// <param name="returnUrl">Url to which you want to come to back</param>
        public async Task<ApiResult<PasswordEmailResult>> SendResetPasswordEmail(long userId, string returnUrl)
        {
            return await SendPasswordEmailCore(true, userId.ToString(), returnUrl);
        }

        /// <summary>
        ///  Reset the user password.
        /// </summary>
        /// <param name="email">Email of user whose password should be reset</param>
        public async Task<ApiResult<PasswordEmailResult>> SendResetPasswordEmail(string email)
        {
            return await SendPasswordEmailCore(true, email, null);
        }

        /// <summary>
        /// Reset the user password.
        /// </summary>
        /// <param name="email">Email of user whose password should be reset</param>
        /// <param name="returnUrl">Url to which you want to come to back</param>
        public async Task<ApiResult<PasswordEmailResult>> SendResetPasswordEmail(string email, string returnUrl)
        {
            return await SendPasswordEmailCore(true, email, returnUrl);
        }

        /// <summary>
        /// Set the user password.
        /// </summary>
        /// <param name="userId">Id user, on where should be password set.</param>
        /// <param name="returnUrl">Callback url in PwaClient where will the PWA return after setting the password.</param>
        public async Task<ApiResult<PasswordEmailResult>> SendSetPasswordEmail(long userId, string returnUrl = null)
        {
            return await SendPasswordEmailCore(false, userId.ToString(), returnUrl);
        }

        /// <summary>
        /// Set the user password.
        /// </summary>
        /// <param name="email">Email,  user on where should be password set.</param>
        /// <param name="returnUrl">Callback url in PwaClient where will the PWA return after setting the password.</param>
        public async Task<ApiResult<PasswordEmailResult>> SendSetPasswordEmail(string email, string returnUrl = null)
        {
            return await SendPasswordEmailCore(false, email, returnUrl);
        }

        private async Task<ApiResult<PasswordEmailResult>> SendPasswordEmailCore(bool resetPassword, string userEmail, string returnUrl)
        {
            var apiUri = resetPassword ? ResetPasswordUri : SetPasswordUri;

            return await SendPasswordEmailCore(apiUri, userEmail, returnUrl);
        }

        /// <summary>
        /// This mirrors SendConfirmationEmailCore. Here a 404 maps to email_not_confirmed instead
        /// of email_already_confirmed, and both methods depend on the same query parameter names.
        /// </summary>
        private async Task<ApiResult<PasswordEmailResult>> SendPasswordEmailCore(Uri apiUri, string userId, string returnUrl)
        {
            var parameters = new
            {
                userId,
                returnUrl
            };

            ApiResult<PasswordEmailResult> result;

            using (var client = CreateHttpClient())
            {
                result = await client.GetAsync<PasswordEmailResult>(apiUri, parameters);
            }

            // The response body is replaced by the mapped outcome, as in
            // SendConfirmationEmailCore.
            result.Data = PasswordEmailResult.Failed;

            if (result.StatusCode == HttpStatusCode.OK)
            {
                result.Data = PasswordEmailResult.Ok;
            }
            else if (result.StatusCode == HttpStatusCode.NotFound && result.HasErrors)
            {
                var error = result.Errors[0].Code;

                if (error == "user_does_not_exist")
                {
                    result.Data = PasswordEmailResult.UserDoesNotExist;
                }
                else if (error == "email_not_confirmed")
                {
                    result.Data = PasswordEmailResult.EmailNotConfirmed;
                }
            }
            return result;
        }

        /// <summary>
        /// The factory's own handler is passed back to it. ResilientHttpClientFactory recognises
        /// its PolicyHandler and does not wrap it a second time.
        /// </summary>
        private HttpClient CreateHttpClient()
        {
            return _httpClientFactory.CreateHttpClient(_httpClientFactory.CreateMessageHandler());
        }
    }
}
