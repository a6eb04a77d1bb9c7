/*
 * Two GET endpoints for testing authentication: one requires the JwtAuthorization scheme and
 * returns the caller's e-mail, the other allows anonymous callers and returns an empty 200.
 */
using Ralrevio.AspNetCore;
using Ralrevio.AspNetCore.Authorization;
using Microsoft.AspNetCore.Authorization;
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Mvc;


namespace Ralrevio.Esw.Base.Application.Controllers
{
    /// <summary>
    /// Controller to test access to secured resources.
    /// </summary>
    [Authorize(AuthenticationSchemes = "JwtAuthorization")]
    [ProducesResponseType(StatusCodes.Status200OK)]
    [ProducesResponseType(StatusCodes.Status401Unauthorized)]
    public class SecurityTestController : ApiBaseController
    {
        [HttpGet("authorized")]
        public ActionResult<string> Authorized()
        {
            // Wraps the e-mail in an anonymous object, so it serializes as an object with an Email
            // property.
            return Ok(new { Email = User.GetUserEmail() });
        }

        [HttpGet("unauthorized")]
        [AllowAnonymous]
        public ActionResult UnauthorizedEndpoint()
        {
            return Ok();
        }
    }
}
