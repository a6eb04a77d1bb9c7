namespace Ralrevio.Esw.Base.Application.Config
{
    /// <summary>
    /// Options for work with Redis cache.
    /// </summary>
    public class RedisCacheOptions
    {
        /// <summary>
        /// Connection string for connecting to redis server.
        /// </summary>
        public string ConnectionString { get; set; }

        /// <summary>
        /// Instance name of chache.
        /// </summary>
        public string InstanceName { get; set; }

        /// <summary>
        /// Setting up to use redis cache.
        /// </summary>
        public bool UseRedis { get; set; }
    }
}
