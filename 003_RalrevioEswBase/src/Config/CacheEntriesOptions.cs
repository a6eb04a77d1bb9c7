using System.Collections.Generic;

namespace Ralrevio.Esw.Base.Config
{
    /// <summary>
    /// Class for working with caches options.
    /// </summary>
    public class CacheEntriesOptions
        : Dictionary<string, CacheEntryOptions>
    {
        /// <summary>
        /// Configuration binding fills this dictionary, with one entry per cache name such as
        /// "license" or "freePartners".
        /// </summary>
        public CacheEntriesOptions()
        {
        }
    }
}
