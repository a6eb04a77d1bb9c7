using System;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Base exception class.
    /// </summary>
    /// <seealso cref="System.Exception" />
    public class IdentityClientException : Exception
    {
        /// <summary>
        /// Constructor.
        /// </summary>
        public IdentityClientException() { }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="message">Exception message.</param>
        public IdentityClientException(string message) : base(message) { }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="message">Exception message.</param>
        /// <param name="innerException">Source exception.</param>
        public IdentityClientException(string message, Exception innerException) : base(message, innerException) { }
    }
}
