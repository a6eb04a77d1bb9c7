using System.Collections.Generic;
using System.Net;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Result from API call.
    /// </summary>
    public class ApiResult<T>
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ApiResult{T}"/> class.
        /// </summary>
        /// <param name="statusCode">The status code.</param>
        public ApiResult(HttpStatusCode statusCode)
        {
            // Data stays default(T) and Errors stays null, so HasErrors is false.
            StatusCode = statusCode;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ApiResult{T}"/> class.
        /// </summary>
        /// <param name="statusCode">The status code.</param>
        /// <param name="data">Instance of <typeparamref name="T"/>.</param>
        public ApiResult(HttpStatusCode statusCode, T data)
        {
            // Errors stays null here, so HasErrors is false even when Data is default.
            StatusCode = statusCode;
            Data = data;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ApiResult{T}"/> class.
        /// </summary>
        /// <param name="statusCode">The status code.</param>
        /// <param name="errors">Errors.</param>
        public ApiResult(HttpStatusCode statusCode, List<ApiError> errors)
        {
            // Data stays default(T). Errors cannot be reassigned, but the list passed in can still
            // be changed by whoever holds it.
            StatusCode = statusCode;
            Errors = errors;
        }

        /// <summary>
        /// Http status code.
        /// </summary>
        public HttpStatusCode StatusCode { get; }

        /// <summary>
        /// Data.
        /// </summary>
        public T Data { get; set; }

        /// <summary>
        /// List of errors. It may be <see langword="null"/>.
        /// </summary>
        public List<ApiError> Errors { get; }

        /// <summary>
        /// Returns <see langword="true"/> if error list exist and contains any error.
        /// </summary>
        public bool HasErrors => Errors != null && Errors.Count > 0;
    }
}
