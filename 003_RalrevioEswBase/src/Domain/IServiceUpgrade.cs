using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Domain
{
    /// <summary>
    /// Service upgrade.
    /// </summary>
    public interface IServiceUpgrade
    {
        /// <summary>
        /// Upgrades service.
        /// </summary>
        Task UpgradeAsync();
    }
}
