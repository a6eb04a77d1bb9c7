namespace Ralrevio.Esw.Base.Domain
{
    /// <summary>
    /// Hash authorization response.
    /// </summary>
    public class HashAuthResponse
    {
        /// <summary>
        /// Returns hash.
        /// </summary>
        public string Hash { get; set; }
    }
}
