using Ralrevio.Utils;

namespace Ralrevio.Framework.UniCatalog
{
    /// <summary>
    /// Key of catalog.
    /// </summary>
    public record CatalogKey
    {
        /// <summary>
        /// Create an instance of <see cref="CatalogKey"/> with specific key.
        /// <paramref name="key"/> cannot be null or empty.
        /// </summary>
        /// <param name="key">Key of catalog.</param>
        public CatalogKey(string key)
        {
            Key = Check.NotNullOrEmpty(key, nameof(key)).ToUpper().Trim();
        }

        /// <summary>
        /// Represent default catalog.
        /// </summary>
        internal static CatalogKey Default { get; } = new("##This is default catalog##");

        /// <summary>
        /// If true, this is the default catalog.
        /// </summary>
        internal bool IsDefault => Key == Default.Key;

        /// <summary>
        /// Key of catalog.
        /// </summary>
        public string Key { get; }

        /// <summary>
        /// Convert string to <see cref="CatalogKey"/>.
        /// Key will be trimmed and uperrcase.
        /// </summary>
        /// <param name="key">Key of catalog.</param>
        public static implicit operator CatalogKey(string key) => new(key);

        /// <summary>
        /// Converts <see cref="CatalogKey"/> to string.
        /// </summary>
        /// <param name="key">Catalog key.</param>
        public static implicit operator string(CatalogKey key) => key.Key;

    }
}
