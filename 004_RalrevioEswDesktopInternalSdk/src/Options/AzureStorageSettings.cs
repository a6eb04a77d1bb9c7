/*
 * Holds a storage connection string and a shared access expiry time in minutes.
 */
namespace Ralrevio.Esw.DesktopInternal.Sdk.Options;
public class AzureStorageSettings
{
        public string ConnectionString { get; set; }
        public int SharedAccessExpiryTimeInMinutes { get; set; }
}
