namespace Ralrevio.AspNetCore.Exceptions;

/// <summary>
/// Access to the resource is forbidden. An API controller answers it with 403 (see <see cref="ApiExceptionFilterAttribute"/>).
/// </summary>
public class ResourceIsForbiddenException : Exception
{
    /// <summary>
    /// Creates the exception with the default message.
    /// </summary>
    public ResourceIsForbiddenException()
        : base("Access to the resource is forbidden.")
    {
    }

    /// <summary>
    /// Creates the exception with <paramref name="message"/>.
    /// </summary>
    public ResourceIsForbiddenException(string message)
        : base(message)
    {
    }
}
