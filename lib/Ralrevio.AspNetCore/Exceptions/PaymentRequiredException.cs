namespace Ralrevio.AspNetCore.Exceptions;

/// <summary>
/// A valid licence is required. An API controller answers it with 402 (see <see cref="ApiExceptionFilterAttribute"/>).
/// </summary>
public class PaymentRequiredException : Exception
{
    /// <summary>
    /// Creates the exception with the default message.
    /// </summary>
    public PaymentRequiredException()
        : base("A valid licence is required.")
    {
    }

    /// <summary>
    /// Creates the exception with <paramref name="message"/>.
    /// </summary>
    public PaymentRequiredException(string message)
        : base(message)
    {
    }
}
