using System;

namespace Ralrevio.Esw.Base.Extensions
{
    /// <summary>
    /// Extensions methods for <see cref="DateTimeOffset"/>.
    /// </summary>
    public static class DateTimeOffsetExtensions
    {
        /// <summary>
        /// <see cref="DateTimeOffset"/>'s time portion set to 00:00:00.
        /// </summary>
        /// <param name="date"><see cref="DateTimeOffset"/> which time portion is being changed.</param>
        /// <returns><see cref="DateTimeOffset"/> with set time portion to 00:00:00.</returns>
        public static DateTimeOffset Midnight(this DateTimeOffset date) =>
            date.Subtract(date.TimeOfDay);

        /// <summary>
        /// Sets the <see cref="DateTimeOffset"/>'s hours.
        /// </summary>
        /// <param name="date"><see cref="DateTimeOffset"/> which hours is being changed.</param>
        /// <param name="h">New value of hours.</param>
        /// <param name="m">New value of minutes.</param>
        /// <param name="s">New value of seconds.</param>
        /// <returns><see cref="DateTimeOffset"/> with set hours.</returns>
        public static DateTimeOffset ChangeTime(this DateTimeOffset date, int h = 0, int m = 0, int s = 0)
        {
            // Clears the time to 00:00:00 in the original offset, then adds the parts. Values out
            // of range roll over, so h=25 gives 01:00 on the next day.
            return Midnight(date).AddHours(h).AddMinutes(m).AddSeconds(s);
        }
    }
}
