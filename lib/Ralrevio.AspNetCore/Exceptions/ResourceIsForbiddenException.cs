namespace Ralrevio.AspNetCore.Exceptions;

/// <summary>
/// Access to the resource is forbidden. (answered with status <see cref="ApiExceptionFilterAttribute.GetStatusCode"/>).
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
