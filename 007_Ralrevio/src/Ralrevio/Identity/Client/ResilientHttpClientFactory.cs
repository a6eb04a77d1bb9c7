using Ralrevio.Utils;
using Polly;
using System;
using System.Net;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Factory for creating <see cref="HttpClient"/>.
    /// </summary>
    public class ResilientHttpClientFactory : DefaultHttpClientFactory
    {
        #region Nested types

        internal class PolicyHandler : DelegatingHandler
        {
            #region Fields

            private readonly IAsyncPolicy<HttpResponseMessage> _policy;
            private readonly bool _continueOnCapturedContext;

            #endregion

            #region Constructors

            public PolicyHandler(HttpMessageHandler innerHandler, IAsyncPolicy<HttpResponseMessage> policy, bool continueOnCapturedContext)
                : base(innerHandler)
            {
                _policy = Check.NotNull(policy, nameof(policy));
                _continueOnCapturedContext = continueOnCapturedContext;
            }

            #endregion

            protected override async Task<HttpResponseMessage> SendAsync(HttpRequestMessage request, CancellationToken cancellationToken)
            {
                // The policy runs around the inner send, so each retry sends the same request
                // message again through the inner handler.
                return await _policy
                    .ExecuteAsync(async (ct) =>
                        await base.SendAsync(request, ct), cancellationToken, _continueOnCapturedContext);
            }
        }
        #endregion

        #region Fields

        private readonly IAsyncPolicy<HttpResponseMessage> _policy;

        #endregion

        #region Properties

        /// <summary>
        /// Gets or sets a value indicating whether the network should continue to use the memory
        /// that was originally captured.
        /// </summary>
        public bool ContinueOnCapturedContext { get; private set; }

        /// <summary>
        /// Gets or sets whether to use web proxy for web requests.
        /// </summary>
        public IWebProxy WebProxy { get; }
        #endregion

        #region Constructors

        /// <summary>
        /// Constructor. <see cref="ContinueOnCapturedContext"/> is true.
        /// Web proxy is null.
        /// Timeout to default polly pipeline timeout.
        /// </summary>
        public ResilientHttpClientFactory()
            : this(ResiliencyPolicies.Default, DefaultContinueOnCapturedContext, null, DefaultTimeout)
        {
        }

        /// <summary>
        /// Constructor. Web proxy is null.
        /// Timeout to default polly pipeline timeout.
        /// </summary>
        /// <param name="continueOnCapturedContext">
        /// <c>True</c> to use memory that was originally captured.
        /// </param>
        public ResilientHttpClientFactory(bool continueOnCapturedContext)
            : this(ResiliencyPolicies.Default, continueOnCapturedContext, null, DefaultTimeout)
        {
        }

        /// <summary>
        /// Constructor. <see cref="ContinueOnCapturedContext"/> is true.
        /// Timeout to default polly pipeline timeout.
        /// </summary>
        /// <param name="webProxy">Web proxy.</param>
        /// <param name="timeout">The timeout span to use with the <see cref="HttpClient"/>.</param>
        public ResilientHttpClientFactory(IWebProxy webProxy, TimeSpan timeout)
            : this(ResiliencyPolicies.Default, DefaultContinueOnCapturedContext, webProxy, timeout)
        {
        }

        /// <summary>
        /// Constructor. Timeout to default polly pipeline timeout.
        /// </summary>
        /// <param name="continueOnCapturedContext"><c>True</c> to use memory that was originally captured.</param>
        /// <param name="webProxy">Web proxy.</param>
        /// <param name="timeout">The timeout span to use with the <see cref="HttpClient"/>.</param>
        public ResilientHttpClientFactory(bool continueOnCapturedContext, IWebProxy webProxy, TimeSpan timeout)
            : this(ResiliencyPolicies.Default, continueOnCapturedContext, webProxy, timeout)
        {
        }

        /// <summary>
        /// Constructor. <see cref="ContinueOnCapturedContext"/> is true.
        /// Web proxy is null.
        /// </summary>
        /// <param name="policy">Polly resilience policy.</param>
        public ResilientHttpClientFactory(IAsyncPolicy<HttpResponseMessage> policy)
            : this(policy, DefaultContinueOnCapturedContext, null, DefaultTimeout)
        {
        }

        /// <summary>
        /// Constructor. Web proxy is null.
        /// </summary>
        /// <param name="policy">Polly resilience policy.</param>
        /// <param name="continueOnCapturedContext"><c>True</c> to use memory that was originally captured.</param>
        public ResilientHttpClientFactory(IAsyncPolicy<HttpResponseMessage> policy, bool continueOnCapturedContext)
            : this(policy, continueOnCapturedContext, null, DefaultTimeout)
        {
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="policy">Polly resilience policy.</param>
        /// <param name="continueOnCapturedContext"><c>True</c> to use memory that was originally captured.</param>
        /// <param name="webProxy">Web proxy.</param>
        /// <param name="timeout">The timeout span to use with the <see cref="HttpClient"/>.</param>
        public ResilientHttpClientFactory(IAsyncPolicy<HttpResponseMessage> policy, bool continueOnCapturedContext, IWebProxy webProxy, TimeSpan timeout)
        {
            _policy = Check.NotNull(policy, nameof(policy));
            ContinueOnCapturedContext = continueOnCapturedContext;
            WebProxy = webProxy;
            // This HttpClient timeout of 30 seconds by default covers the whole policy run,
            // including retry waits. It can end the call before the default retries, with up to 62
            // seconds of waiting, are used up.
            Timeout = timeout;
        }

        #endregion

        /// <summary>
        /// Gets or sets a value indicating whether the network is continued to use the memory
        /// that was originally captured by default.
        /// </summary>
        public static bool DefaultContinueOnCapturedContext { get; set; } = true;

        /// <summary>
        /// Gets or sets a default timeout for <see cref="HttpClient"/> to 30 seconds.
        /// </summary>
        public static TimeSpan DefaultTimeout { get; } = TimeSpan.FromSeconds(Helpers.DefaultTimeoutInSeconds);

        /// <summary>
        /// The timeout span to use with the <see cref="HttpClient"/>.
        /// </summary>
        public TimeSpan Timeout { get; }

        /// <summary>
        /// Creates a new instance of <see cref="HttpClient" />.
        /// </summary>
        /// <param name="handler">HttpMessageHandler.</param>
        /// <returns>An HTTP client instance.</returns>
        public override HttpClient CreateHttpClient(HttpMessageHandler handler)
        {
            // A handler that is already a PolicyHandler is used as is; any other handler is
            // wrapped. This avoids running the retry policy twice for handlers made by
            // CreateMessageHandler.
            var policyHandler = handler is PolicyHandler ? handler : CreatePolicyHandler(handler);

            var client = base.CreateHttpClient(policyHandler);
            SetupClient(client);

            return client;
        }

        /// <summary>
        /// Creates a new instance of <see cref="HttpMessageHandler"/>.
        /// </summary>
        /// <returns>An HTTP Message handler instance.</returns>
        public override HttpMessageHandler CreateMessageHandler()
        {
            return CreatePolicyHandler(CreateHttpClientHandler());
        }

        private HttpMessageHandler CreatePolicyHandler(HttpMessageHandler innerHandler)
        {
            return new PolicyHandler(innerHandler, _policy, ContinueOnCapturedContext);
        }

        /// <summary>
        /// Creates a new instance of <see cref="HttpClientHandler"/>.
        /// </summary>
        /// <returns>An HTTP Clinet handler instance.</returns>
        protected virtual HttpClientHandler CreateHttpClientHandler()
        {
            // The cast assumes the base factory returns an HttpClientHandler, and it throws
            // InvalidCastException if an override returns something else.
            var httpHandler = (HttpClientHandler)base.CreateMessageHandler();
            if (WebProxy != null)
            {
                httpHandler.Proxy = WebProxy;
                httpHandler.UseProxy = true;
            }
            return httpHandler;
        }

        /// <summary>
        /// Setup the HTTP client with default paramenters.
        /// </summary>
        /// <param name="client">HTTP client.</param>
        protected virtual void SetupClient(HttpClient client)
        {
            // Add validates the User-Agent value and throws on malformed input; the other headers
            // are added without validation.
            client.DefaultRequestHeaders.Add("User-Agent", GetUserAgent());
            client.DefaultRequestHeaders.TryAddWithoutValidation("Accept", "application/json; charset=utf-8");
            client.DefaultRequestHeaders.TryAddWithoutValidation("Accept-Encoding", "gzip");
            client.DefaultRequestHeaders.TryAddWithoutValidation("Content-Type", "application/json; charset=utf-8");
            client.Timeout = Timeout;
        }

        /// <summary>
        /// Gets a string that will be used as the User-Agent header.
        /// </summary>
        protected virtual string GetUserAgent()
        {
            return Helpers.UserAgentString;
        }
    }
}
