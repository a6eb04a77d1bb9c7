using System;
using System.Net;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Exceptions
{
    /// <summary>
    /// Signalizuje chybu, ktorá nastala v komunikácií servisou Filecloud. Sem spadajú aj problémy spätené napríklad so Storage,
    /// keďže je predpoklad, že práca s cloudovým úložiskom bude vždy sprostredkovaná pomocou Filecloudu.
    /// </summary>
    public class FileCloudException : Exception
    {
        /// <summary>
        /// Stays 0 (default) unless the constructor that takes a status code was used.
        /// </summary>
        public HttpStatusCode StatusCode { get; }

        public FileCloudException(string message, HttpStatusCode statusCode, Exception innerException)
            : base(message, innerException)
        {
            StatusCode = statusCode;
        }

        /// <summary>
        /// Standard exception constructors; none of them sets StatusCode.
        /// </summary>
        public FileCloudException() { }
        public FileCloudException(string message) : base(message) { }
        public FileCloudException(string message, Exception innerException) : base(message, innerException) { }
    }
}
