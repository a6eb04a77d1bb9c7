using System;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models
{
    /// <summary>
    /// Reprezentuje vlaidný dokument, ktorý je možné uchovať do cloudového storage a mať tak permanentné záznamy.
    /// </summary>
    public class VersionDocument
    {
        /// <summary>
        /// Identifikátor dokumentu
        /// </summary>
        public Guid DocumentId { get; set; }

        /// <summary>
        /// Identifikátor nadradeného dokumentu. Používa sa pre interné priečinky.
        /// </summary>
        public Guid? ParentId { get; set; }

        /// <summary>
        /// Identifikátor subscription.
        /// </summary>
        public Guid SubscriptionId { get; set; }

        /// <summary>
        /// Názov dokumentu (súboru, priečinka).
        /// </summary>
        public string Name { get; set; }

        /// <summary>
        /// Identifikátor toho, či je dokument vymazaný.
        /// </summary>
        public bool IsDeleted { get; set; }

        /// <summary>
        /// Meta dáta dokumentu.
        /// </summary>
        public object MetaData { get; set; }

        /// <summary>
        /// Kontrolný súčet cesty k dokumentu v storage.
        /// </summary>
        public int PathChecksum { get; set; }
    }
}
