namespace Ralrevio.Esw.Base.Domain.Enums
{
    /// <summary>
    /// Document subtype.
    /// </summary>
    public enum DocumentSubtype
    {
        /// <summary>
        /// Undefined subtype.
        /// </summary>
        Undefined = 0,

        /// <summary>
        /// Credit note.
        /// </summary>
        CreditNote = 1
    }
}
