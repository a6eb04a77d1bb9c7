using Ralrevio.Esw.Base.Properties;
using System;

namespace Ralrevio.Esw.Base.Exceptions
{
    /// <summary>
    /// Exception thrown when something is wrong with the mapping object as a service bus message.
    /// </summary>
    public class ServiceBusMessageMappingException : Exception
    {
        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="sourceType">Source type.</param>
        public ServiceBusMessageMappingException(Type sourceType)
            : base(string.Format(Resources.ServiceBusMessageMappingException_message, sourceType.Name))
        {

        }
    }
}
