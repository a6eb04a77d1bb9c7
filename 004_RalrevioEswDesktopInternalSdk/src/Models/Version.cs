using System;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models
{
    /// <summary>
    /// Verzia dokumentu
    /// </summary>
    public class Version
    {
        /// <summary>
        /// Identifikátor verzie.
        /// </summary>
        public Guid Id { get; set; }

        /// <summary>
        /// Identifikátor dokumnetu.
        /// </summary>
        public Guid DocumentId { get; set; }

        /// <summary>
        /// Dátum vytvorenia.
        /// </summary>
        public DateTimeOffset CreatedTimestamp { get; set; }

        /// <summary>
        /// Dátum poslednej úpravy.
        /// </summary>
        public DateTimeOffset LastModifiedTimestamp { get; set; }

        /// <summary>
        /// Cesta k súboru na blob storage.
        /// </summary>
        public string Path { get; set; }
    }
}
