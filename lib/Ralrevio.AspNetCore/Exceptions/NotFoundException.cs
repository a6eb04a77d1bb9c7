namespace Ralrevio.AspNetCore.Exceptions;

/// <summary>
/// The resource was not found. An API controller answers it with 404 (see <see cref="ApiExceptionFilterAttribute"/>).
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
