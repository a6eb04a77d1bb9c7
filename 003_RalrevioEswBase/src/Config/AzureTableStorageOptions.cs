namespace Ralrevio.Esw.Base.Config
{
    /// <summary>
    /// Class for options for boundary Azure Table Storage.
    /// </summary>
    public class AzureTableStorageOptions
    {
        /// <summary>
        /// Azure Table Storage connection string.
        /// </summary>
        public string ConnectionString { get; set; }

        /// <summary>
        /// Name of partition where information from Azure Table Storage is stored.
        /// </summary>
        public string Partition { get; set; }

        /// <summary>
        /// Name of the table where information from Azure Table Storage is stored. <para/>
        /// It is your responsibility to create the table in CLIENT STORAGE ACCOUNT!! We did not include it in the code because
        /// we don't want to change the environment unexpectedly for the client.
        /// </summary>
        public string TableName { get; set; }

        /// <summary>
        /// Prefix of RowKey where our information will be stored.
        /// </summary>
        public string RowKeyPrefix { get; set; }
    }
}
