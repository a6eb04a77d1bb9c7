using Ralrevio.AspNetCore;
using Ralrevio.AspNetCore.Authorization;
using Microsoft.AspNetCore.Authorization;
using Microsoft.AspNetCore.Mvc;

namespace Ralrevio.Esw.Base.Application.Controlers
{
    /// <summary>
    /// Security test endpoints to check if user is authorized from different perspectives.
    /// </summary>
    [Authorize(AuthenticationSchemes = "JwtAuthorization")]
    [ProducesResponseType(200)]
    [ProducesResponseType(401)]
    public class SecurityTestController : ApiBaseController
    {
        /// <summary>
        /// Endpoint available for authorized user. Returns user email.
        /// </summary>
        [HttpGet("authorized")]
        public ActionResult<string> Authorized() => Ok(new { Email = User.GetUserEmail() });

        /// <summary>
        /// Endpoint available for unauthorised user.
        /// </summary>
        [AllowAnonymous]
        [HttpGet("unauthorized")]
        public ActionResult UnauthorizedEndpoint() => Ok();
    }
}
