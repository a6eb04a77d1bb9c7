namespace Ralrevio.Esw.Base.Domain
{
    /// <summary>
    /// Partner id.
    /// </summary>
    public class BasePartnerInfo
    {
        /// <summary>
        /// Id.
        /// </summary>
        public long Id { get; set; }
    }
}
