namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Plain holder for one error entry; nothing here requires Code or Message to be set.
    /// </summary>
    public class ApiError
    {
        /// <summary>
        /// Code.
        /// </summary>
        public string Code { get; set; }
        /// <summary>
        /// Message.
        /// </summary>
        public string Message { get; set; }
    }
}
