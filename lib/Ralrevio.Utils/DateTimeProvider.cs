namespace Ralrevio.Utils;

/// <summary>
/// The current time, in one place.
/// </summary>
public static class DateTimeProvider
{
    public static DateTime Now => DateTime.Now;

    public static DateTime UtcNow => DateTime.UtcNow;
}
