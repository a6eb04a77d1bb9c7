using System;

namespace Ralrevio.Esw.Base.Exceptions
{
    /// <summary>
    /// Hash exception.
    /// </summary>
    public class HashArgumentException : Exception
    {
        /// <summary>
        /// Constructor.
        /// </summary>
        public HashArgumentException(string message) : base(message)
        {
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        public HashArgumentException(string message, Exception innerException) : base(message, innerException)
        {
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        public HashArgumentException()
        {
        }
    }
}
