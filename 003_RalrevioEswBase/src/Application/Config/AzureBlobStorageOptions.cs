using System;

namespace Ralrevio.Esw.Base.Application.Config
{
    /// <summary>
    /// Class for options for boundary Azure Blob Storage.
    /// </summary>
    public class AzureBlobStorageOptions
    {
        /// <summary>
        /// Azure Blob Storage connection string.
        /// </summary>
        public string ConnectionString { get; set; }

        /// <summary>
        /// Name of container (folder) where files are stored in blob storage.
        /// </summary>
        public string ContainerName { get; set; }

        /// <summary>
        /// Time, for which the file is available on storage.
        /// </summary>
        public TimeSpan SharedAccessExpiryTime { get; set; }
    }
}
