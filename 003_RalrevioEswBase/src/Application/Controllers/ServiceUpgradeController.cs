using Ralrevio.AspNetCore;
using Ralrevio.Esw.Base.Application.Services;
using Ralrevio.Utils;
using Microsoft.AspNetCore.Authorization;
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Mvc;
using System;
using System.Linq;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.Controllers
{
    /// <summary>
    /// Controller that provides instructions to upgrade data for multitenant microservice.
    /// </summary>
    [ProducesResponseType(StatusCodes.Status200OK)]
    [Authorize]
    [ApiExplorerSettings(IgnoreApi = true)]
    public class ServiceUpgradeController : ApiBaseController
    {
        private readonly ServiceUpgradeService _upgradeService;

        /// <summary>
        /// Creates an instance of <see cref="ServiceUpgradeController"/>
        /// </summary>
        /// <param name="upgradeService"><see cref="ServiceUpgradeService"/> service to handle upgrade.</param>
        public ServiceUpgradeController(ServiceUpgradeService upgradeService)
        {
            _upgradeService = Check.NotNull(upgradeService, nameof(upgradeService));
        }

        /// <summary>
        /// Upgrade data for multitenant microservice.
        /// </summary>
        [HttpPost]
        [ProducesResponseType(StatusCodes.Status200OK)]
        public async Task<ActionResult> UpgradeService()
        {
            var result = await _upgradeService.UpgradeAsync();

            if (result.Any(message => message.Result != ServiceUpgradeService.ServiceUpgradeResult.Success))
            {
                return StatusCode((int)System.Net.HttpStatusCode.InternalServerError, result);
            }

            return Ok(result);
        }
    }
}
