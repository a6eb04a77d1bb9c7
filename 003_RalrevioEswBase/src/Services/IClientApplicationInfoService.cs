namespace Ralrevio.Esw.Base.Services
{
    /// <summary>
    /// Client application info.
    /// </summary>
    public interface IClientApplicationInfoService
    {
        /// <summary>
        /// Client application id.
        /// </summary>
        long Id { get; }
    }
}
