using Microsoft.AspNetCore.Mvc;
using Ralrevio.AspNetCore.Exceptions;

namespace Ralrevio.AspNetCore;

/// <summary>
/// Base of the services' API controllers: routed as <c>api/[controller]</c>, and the API exceptions
/// thrown while an action runs are answered with their status codes (<see cref="ApiExceptionFilterAttribute"/>).
/// </summary>
[ApiController]
[Route("api/[controller]")]
[ApiExceptionFilter]
public abstract class ApiBaseController : ControllerBase
{
}
