using System.Net;

namespace Ralrevio.Esw.Base.Providers
{
    /// <summary>
    /// Result from http resource provider.
    /// </summary>
    /// <typeparam name="TResponse">Result object.</typeparam>
    public class HttpResourceProviderResult<TResponse>
    {
        /// <summary>
        /// Creates <see cref="HttpResourceProviderResult{TResponse}"/> instance.
        /// </summary>
        /// <param name="statusCode">Status code.</param>
        public HttpResourceProviderResult(HttpStatusCode statusCode)
        {
            // The status is always set. Result stays default unless the call succeeded.
            StatusCode = statusCode;
        }

        /// <summary>
        /// Http status code.
        /// </summary>
        public HttpStatusCode StatusCode { get; set; }

        /// <summary>
        /// Result.
        /// </summary>
        public TResponse Result { get; set; }
    }
}
