using Microsoft.Extensions.Caching.Distributed;
using Microsoft.Extensions.Caching.Memory;

namespace Ralrevio.Esw.Base.Config
{
    /// <summary>
    /// Class for work with cache options.
    /// </summary>
    public class CacheEntryOptions
    {
        /// <summary>
        /// Distributed cache options for specific use.
        /// </summary>
        public DistributedCacheEntryOptions DistributedCache { get; set; }

        /// <summary>
        /// Memory cache options for specific use.
        /// </summary>
        public MemoryCacheEntryOptions MemoryCache { get; set; }
    }
}
