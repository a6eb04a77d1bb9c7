namespace Ralrevio.Esw.Base.Domain
{
    /// <summary>
    /// Document info from hash.
    /// </summary>
    public class HashDocumentInfo
    {
        /// <summary>
        /// Company id.
        /// </summary>
        public long CompanyId { get; set; }
        /// <summary>
        /// Document id.
        /// </summary>
        public long DocumentId { get; set; }

        /// <summary>
        /// Document type.
        /// </summary>
        public DocumentType DocumentType { get; set; }
    }
}
