using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Mvc;
using Microsoft.AspNetCore.Mvc.Filters;

namespace Ralrevio.AspNetCore.Exceptions;

/// <summary>
/// Answers <see cref="NotFoundException"/> with 404, <see cref="ResourceIsForbiddenException"/> with 403
/// and <see cref="PaymentRequiredException"/> with 402 (problem details with the exception's message);
/// other exceptions are left to the host.
/// </summary>
public sealed class ApiExceptionFilterAttribute : ExceptionFilterAttribute
{
    /// <summary>
    /// Status code for <paramref name="exception"/>, or <see langword="null"/> when it is not an API exception.
    /// </summary>
    public static int? GetStatusCode(Exception exception) => exception switch
    {
        NotFoundException => StatusCodes.Status404NotFound,
        ResourceIsForbiddenException => StatusCodes.Status403Forbidden,
        PaymentRequiredException => StatusCodes.Status402PaymentRequired,
        _ => null,
    };

    /// <inheritdoc />
    public override void OnException(ExceptionContext context)
    {
        if (GetStatusCode(context.Exception) is int statusCode)
        {
            context.Result = new ObjectResult(new ProblemDetails { Status = statusCode, Title = context.Exception.Message })
            {
                StatusCode = statusCode,
            };
            context.ExceptionHandled = true;
        }
    }
}
