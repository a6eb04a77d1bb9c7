using Ralrevio.Esw.Base.Config;
using Ralrevio.Utils;
using Mapster;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Http;
using Polly;
using Polly.Extensions.Http;
using System;
using System.Net;
using System.Net.Http;

namespace Microsoft.Extensions.DependencyInjection
{
    /// <summary>
    /// Extensions adding methods for injecting <see cref="IHttpClientBuilder"/>
    /// that have specific way of handling <see cref="HttpResponseMessage"/>.
    /// </summary>
    public static class ResiliencyHttpClientBuilderExtensions
    {
        /// <summary>
        /// Shared static defaults: 3 retries, 500 ms first wait. Configuration values are merged
        /// into this one instance, so the last call to AddResiliencyPolicyHandler sets the values
        /// used by every retry policy built afterwards.
        /// </summary>
        private static HttpResiliencyPolicyOptions _httpResiliencyPolicy
            = new HttpResiliencyPolicyOptions { RetryCount = 3, FirstExponentialWaitTimeInMilliseconds = 500 };

        /// <summary>
        /// Adding <see cref="PolicyHttpMessageHandler"/> to <paramref name="builder"/> with retry policy.
        /// On Transient Http error (<see cref="HttpResponseMessage"/> containig code that
        /// means retry) or <see cref="HttpStatusCode"/> code <see cref="HttpStatusCode.NotFound"/>.
        /// Is is retryCount times with exponential backoff time from 0.5 secs up to 7 seconds.
        /// </summary>
        /// <param name="builder">Builder to which retry policy is added.</param>
        /// <param name="configuration">Configuration.</param>
        /// <returns>Builder where policy is addded.</returns>
        public static IHttpClientBuilder AddResiliencyPolicyHandler(this IHttpClientBuilder builder, IConfiguration configuration)
        {
            Check.NotNull(builder, nameof(builder));

            // The mapping must ignore nulls so a setting missing from configuration keeps its
            // default instead of overwriting it with null.
            ConfigureMapster();
            configuration.GetSection<HttpResiliencyPolicyOptions>("HttpResiliencyPolicy").Adapt(_httpResiliencyPolicy);

            // The policy is built once here and shared by every handler instance the factory
            // creates.
            var retryPolicy = GetRetryPolicy();
            builder.AddHttpMessageHandler(() => new PolicyHttpMessageHandler(retryPolicy));

            return builder;
        }

        private static void ConfigureMapster()
            => TypeAdapterConfig<HttpResiliencyPolicyOptions, HttpResiliencyPolicyOptions>.NewConfig().IgnoreNullValues(true);

        /// <summary>
        /// Wait before retry n is first wait × 2^n plus 0–99 ms of jitter; with 500 ms that is
        /// about 1 s, 2 s, 4 s for three retries. NotFound is retried as well as transient errors.
        /// </summary>
        public static IAsyncPolicy<HttpResponseMessage> GetRetryPolicy()
        {
            // Only used from the single policy delegate, which adds up to 99 ms so parallel
            // callers do not retry in step.
            var jitterer = new Random();

            return HttpPolicyExtensions
                .HandleTransientHttpError()
                .OrResult(msg => msg.StatusCode == System.Net.HttpStatusCode.NotFound)
                .WaitAndRetryAsync(
                    _httpResiliencyPolicy.RetryCount.Value,
                    retryAttempt =>
                        TimeSpan.FromMilliseconds(_httpResiliencyPolicy.FirstExponentialWaitTimeInMilliseconds.Value * Math.Pow(2, retryAttempt))
                        + TimeSpan.FromMilliseconds(jitterer.Next(0, 100)));
        }
    }
}
