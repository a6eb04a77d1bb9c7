using System;
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models.Item 
{
    /// <summary>
    /// Model base data.
    /// </summary>
    /// <typeparam name="TMetaData">Data type of item metadata.</typeparam>
    public class FolderContentItemBase<TMetaData>
    {
        /// <summary>
        /// Identifikátor položky.
        /// </summary>
        public Guid Id { get; set; }

        /// <summary>
        /// Identifikátor nadradenej položky.
        /// </summary>
        public Guid? ParentId { get; set; }

        /// <summary>
        /// Názov položky.
        /// </summary>
        public string Name { get; set; }

        /// <summary>
        /// Typ položky.
        /// </summary>
        public ItemType ItemType { get; set; }

        /// <summary>
        /// Typ obsahu.
        /// </summary>
        public string ContentType { get; set; }

        /// <summary>
        /// Metadáta.
        /// </summary>
        public TMetaData MetaData { get; set; }

        /// <summary>
        /// Čas poslednej zmeny.
        /// </summary>
        public DateTimeOffset LastModifiedTimestamp { get; set; }
    }
}
