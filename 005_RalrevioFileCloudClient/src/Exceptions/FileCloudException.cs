using System;
using System.Net;

namespace Ralrevio.FileCloud.Client.Exceptions
{
    /// <summary>
    /// Exception detail thrown by File Cloud API.
    /// </summary>
    public class FileCloudException : Exception
    {
        /// <summary>
        /// The HTTP status set when the exception was created. Use it instead of parsing Message to
        /// classify the failure.
        /// </summary>
        public HttpStatusCode StatusCode { get; }

        /// <summary>
        /// All three values are required by this constructor. innerException keeps the original
        /// failure for diagnostics.
        /// </summary>
        public FileCloudException(string message, HttpStatusCode statusCode, Exception innerException)
            : base(message, innerException)
        {
            // Assigned once here and read-only afterwards, so the status cannot change after the
            // exception is thrown.
            StatusCode = statusCode;
        }
    }
}
