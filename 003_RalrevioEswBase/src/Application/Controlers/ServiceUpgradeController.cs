using Ralrevio.AspNetCore;
using Ralrevio.Esw.Base.Application.Services;
using Ralrevio.Utils;
using Microsoft.AspNetCore.Authorization;
using Microsoft.AspNetCore.Mvc;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.Controlers
{
    /// <summary>
    /// ServiceUpgradeController.
    /// </summary>
    /// <seealso cref="Ralrevio.AspNetCore.ApiBaseController" />
    [Authorize]
    [ApiExplorerSettings(IgnoreApi = true)]
    [ProducesResponseType(200)]
    public class ServiceUpgradeController : ApiBaseController
    {
        private readonly ServiceUpgradeService _upgradeService;

        /// <summary>
        /// Initializes a new instance of the <see cref="ServiceUpgradeController" /> class.
        /// </summary>
        /// <param name="upgradeService">The upgrade service.</param>
        /// <exception cref="System.ArgumentNullException">upgradeService.</exception>
        public ServiceUpgradeController(ServiceUpgradeService upgradeService)
        {
            _upgradeService = Check.NotNull(upgradeService, nameof(upgradeService));
        }
        /// <summary>
        /// Executes all upgrade tasks (<see cref="Ralrevio.Esw.Base.Domain.IServiceUpgrade" />) registered in DI container.
        /// </summary>
        /// <returns>Results of the executed upgrade tasks.</returns>
        [HttpPost]
        [ProducesResponseType(200)]
        public async Task<IEnumerable<ServiceUpgradeService.ServiceUpgradeResultMessage>> UpgradeService()
        {
            return await _upgradeService.UpgradeAsync();
        }
    }
}
