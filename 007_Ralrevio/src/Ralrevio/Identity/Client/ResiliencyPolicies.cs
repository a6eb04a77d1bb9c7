using System;
using System.Collections.Generic;
using System.Net;
using System.Net.Http;
using Polly;
using Polly.CircuitBreaker;
using Polly.Timeout;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Polly resiliency policies.
    /// </summary>
    public static class ResiliencyPolicies
    {
        /// <summary>
        /// Wait and retry on http transient http errors 5xx and 408.
        /// </summary>
        /// <param name="sleepDurations">The sleep durations.</param>
        /// <returns><see cref="IAsyncPolicy{HttpResponseMessage}">Polly Policy</see></returns>
        public static IAsyncPolicy<HttpResponseMessage> WaitAndRetry(IEnumerable<TimeSpan> sleepDurations)
        {
            // Every public factory passes its retry policy through the same wrap. The result is
            // retry outermost, then circuit breaker, then an 8-second timeout per attempt.
            return CreatePolicy(builder => builder.WaitAndRetryAsync(sleepDurations));
        }

        /// <summary>
        /// Wait and retry on http transient http errors 5xx and 408.
        /// </summary>
        /// <param name="retryCount">The number of retries.</param>
        /// <param name="sleepDurationProvider">Time to wait.</param>
        /// <returns><see cref="IAsyncPolicy{HttpResponseMessage}">Polly Policy</see></returns>
        public static IAsyncPolicy<HttpResponseMessage> WaitAndRetry(int retryCount, Func<int, TimeSpan> sleepDurationProvider)
        {
            return CreatePolicy(builder => builder.WaitAndRetryAsync(retryCount, sleepDurationProvider));
        }

        /// <summary>
        /// Waits and retry linear.
        /// </summary>
        /// <param name="retryCount">The retry count.</param>
        /// <param name="retryInterval">The retry interval.</param>
        /// <returns><see cref="IAsyncPolicy{HttpResponseMessage}">Polly Policy</see></returns>
        public static IAsyncPolicy<HttpResponseMessage> WaitAndRetryLinear(int retryCount, TimeSpan retryInterval)
        {
            return CreatePolicy(builder => builder.WaitAndRetryAsync(retryCount, _ => retryInterval));
        }

        /// <summary>
        /// Wait and Retry with Exponential Back-off.
        /// </summary>
        /// <param name="retryCount">The number of attempts that call its will be made.</param>
        /// <returns><see cref="IAsyncPolicy{HttpResponseMessage}">Polly Policy</see></returns>
        public static IAsyncPolicy<HttpResponseMessage> WaitAndRetryExponential(int retryCount)
        {
            // The wait is 2^n seconds for retry n, starting at 1. With 5 retries that gives 2, 4,
            // 8, 16 and 32 seconds, or 62 seconds of waiting at most.
            return CreatePolicy(builder => builder.WaitAndRetryAsync(retryCount, retryNumber => TimeSpan.FromSeconds(Math.Pow(2, retryNumber))));
        }

        private static IAsyncPolicy<HttpResponseMessage> CreatePolicy(
            Func<PolicyBuilder<HttpResponseMessage>, IAsyncPolicy<HttpResponseMessage>> createPolicyFunc)
        {
            return WrapAsyncForRetryPolicy(createPolicyFunc(_policyBuilder));
        }

        private static IAsyncPolicy<HttpResponseMessage> WrapAsyncForRetryPolicy(
            IAsyncPolicy<HttpResponseMessage> retryPolicy)
        {
            // A new breaker and timeout are built for each policy created, so breaker state is
            // shared only among clients that use the same policy instance, such as Default.
            var timeoutPolicy = Policy.TimeoutAsync<HttpResponseMessage>(TimeoutForEveryPollyRequest);

            var circuitBreakerPolicy = Policy
                                      .HandleResult<HttpResponseMessage>(_transientHttpStatusCodePredicate) // Circuit breaker will leave CLOSED state and start OPEN THE CIRCUIT when server returns 500
                                      .Or<BrokenCircuitException>()                                         // The BrokenCircuitException is thrown when you make calls to an open circuit.
                                      .Or<TimeoutRejectedException>()
                                      .CircuitBreakerAsync(                                                 // Defines a breaking circuit policy
                                            HandledEventsCountAllowedBeforeBreaking,
                                            TimeSpan.FromSeconds(DurationOfCircuitBreakerOpen)
                                      );


            // Wrap order matters. Because the timeout is innermost it applies to each attempt, not
            // to the whole retry sequence, and each attempt that times out also counts toward the
            // breaker.
            return Policy.WrapAsync(retryPolicy, circuitBreakerPolicy, timeoutPolicy);
        }

        /// <summary>
        /// Any 5xx and 408 count as transient. Other 4xx responses are neither retried nor counted
        /// by the breaker.
        /// </summary>
        private static readonly Func<HttpResponseMessage, bool> _transientHttpStatusCodePredicate =
            resp => (int)resp.StatusCode >= 500 || resp.StatusCode == HttpStatusCode.RequestTimeout;

        /// <summary>
        /// Retries also cover BrokenCircuitException. While the circuit is open, retries fail fast
        /// until they run out or the 20-second break ends.
        /// </summary>
        private static readonly PolicyBuilder<HttpResponseMessage> _policyBuilder =
            Policy.HandleResult<HttpResponseMessage>(_transientHttpStatusCodePredicate)
                .Or<HttpRequestException>()
                .Or<TimeoutRejectedException>()
                .Or<BrokenCircuitException>();

        private const int TimeoutForEveryPollyRequest = 8; // Seconds
        private const int HandledEventsCountAllowedBeforeBreaking = 10; // Maximum protected server calls (of this type) that are allowed to fail before opening the circuit.
        private const int DurationOfCircuitBreakerOpen = 20; // Seconds

        /// <summary>
        /// Static initialisers run in textual order, so this line runs before Default is assigned.
        /// It relies on the const values and on _policyBuilder and the predicate, all declared
        /// above it.
        /// </summary>
        private static readonly IAsyncPolicy<HttpResponseMessage> _defaultPolicy = WaitAndRetryExponential(DefaultPolicyRetryCount);

        /// <summary>
        /// Gets or sets default polly resilience pilicy.
        /// </summary>
        public static IAsyncPolicy<HttpResponseMessage> Default { get; private set; } = _defaultPolicy;

        private const int DefaultPolicyRetryCount = 5;
        private const int FirstExponentialWaitTime = 2;  // Seconds

        /// <summary>
        /// Set default identity client resilience policy.
        /// </summary>
        /// <param name="policy">Policy to set as default. If is <c>null</c> resets default policy to original.</param>
        public static void SetDefaultPolicy(IAsyncPolicy<HttpResponseMessage> policy)
        {
            // Passing null restores the built-in policy. The change affects only factories created
            // afterwards, because each factory captures Default when it is constructed.
            Default = policy ?? _defaultPolicy;
        }
    }
}
