namespace Ralrevio.AspNetCore.Exceptions;

/// <summary>
/// A valid licence is required. (answered with status <see cref="ApiExceptionFilterAttribute.GetStatusCode"/>).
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
