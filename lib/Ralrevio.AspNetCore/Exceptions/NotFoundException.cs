namespace Ralrevio.AspNetCore.Exceptions;

/// <summary>
/// The resource was not found. (answered with status <see cref="ApiExceptionFilterAttribute.GetStatusCode"/>).
/// </summary>
public class NotFoundException : Exception
{
    /// <summary>
    /// Creates the exception with the default message.
    /// </summary>
    public NotFoundException()
        : base("The resource was not found.")
    {
    }

    /// <summary>
    /// Creates the exception with <paramref name="message"/>.
    /// </summary>
    public NotFoundException(string message)
        : base(message)
    {
    }
}
