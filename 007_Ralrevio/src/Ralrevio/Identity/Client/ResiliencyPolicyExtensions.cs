using Polly;
using System.Net;
using System.Net.Http;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Provides <see cref="IAsyncPolicy{HttpResponseMessage}">polly policy</see>
    /// extensions for resilient communication between server and client.
    /// </summary>
    public static class ResiliencyPolicyExtensions
    {
        /// <summary>
        /// Create resilient http client factory with this resiliency policy.
        /// </summary>
        /// <param name="policy">Resiliency Polly policy.</param>
        public static ResilientHttpClientFactory CreateFactory(this IAsyncPolicy<HttpResponseMessage> policy)
        {
            // These helpers only forward to the matching constructor. The policy is required, and
            // the constructor throws on null.
            return new ResilientHttpClientFactory(policy);
        }

        /// <summary>
        /// Create resilient http client factory with this resiliency policy.
        /// </summary>
        /// <param name="policy">Resiliency Polly policy.</param>
        /// <param name="continueOnCapturedContext">Requests are done with <c>ConfigureAwait(continueOnCapturedContext)</c>.</param>
        public static ResilientHttpClientFactory CreateFactory(this IAsyncPolicy<HttpResponseMessage> policy, bool continueOnCapturedContext)
        {
            return new ResilientHttpClientFactory(policy, continueOnCapturedContext);
        }

        /// <summary>
        /// Create resilient http client factory with this resiliency policy and web proxy.
        /// </summary>
        /// <param name="policy">Resiliency Polly policy.</param>
        /// <param name="webProxy">Web proxy.</param>
        /// <param name="timeout">The timeout span to use with the <see cref="HttpClient"/>.</param>
        public static ResilientHttpClientFactory CreateFactory(this IAsyncPolicy<HttpResponseMessage> policy, IWebProxy webProxy, System.TimeSpan timeout)
        {
            // The static default is read at call time, so it takes the value set on
            // ResilientHttpClientFactory.DefaultContinueOnCapturedContext at that moment.
            return new ResilientHttpClientFactory(policy, ResilientHttpClientFactory.DefaultContinueOnCapturedContext, webProxy, timeout);
        }

        /// <summary>
        /// Create resilient http client factory with this resiliency policy.
        /// </summary>
        /// <param name="policy">Resiliency Polly policy.</param>
        /// <param name="continueOnCapturedContext">Requests are done with <c>ConfigureAwait(continueOnCapturedContext)</c>.</param>
        /// <param name="webProxy">Web proxy.</param>
        /// <param name="timeout">The timeout span to use with the <see cref="HttpClient"/>.</param>
        public static ResilientHttpClientFactory CreateFactory(this IAsyncPolicy<HttpResponseMessage> policy, bool continueOnCapturedContext, IWebProxy webProxy, System.TimeSpan timeout)
        {
            return new ResilientHttpClientFactory(policy, continueOnCapturedContext, webProxy, timeout);
        }
    }
}
