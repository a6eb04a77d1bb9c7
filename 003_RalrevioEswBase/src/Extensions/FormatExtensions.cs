using System.Globalization;

namespace Ralrevio.Esw.Base.Extensions
{
    /// <summary>
    /// Formatting extension methods.
    /// </summary>
    public static class FormatExtensions
    {
        /// <summary>
        /// Formats date to string with default date format for slovak language.
        /// </summary>
        /// <param name="date">Date</param>
        /// <param name="culture">Culture.</param>
        public static string ToDateString(this System.DateTimeOffset date, string culture = "sk-SK")
        {
            // The "d" format is the short date pattern of the culture. An unknown culture name
            // throws.
            return date.ToString("d", new CultureInfo(culture));
        }

        /// <summary>
        /// Formats price to string with 2 decimal places and decimal separator as comma.
        /// </summary>
        /// <param name="price">Price.</param>
        public static string ToPriceString(this decimal price)
        {
            // Starts from invariant settings and changes only the separators, so 1234.5m gives "1
            // 234,50" with a non-breaking space.
            var numberFormat = (System.Globalization.NumberFormatInfo)NumberFormatInfo.InvariantInfo.Clone();
            numberFormat.NumberDecimalSeparator = ",";
            numberFormat.NumberGroupSeparator = "\u00A0";
            return price.ToString("N2", numberFormat);
        }

        /// <summary>
        /// Formats amount to string with 2 decimal places.
        /// </summary>
        /// <param name="amount">Amount.</param>
        /// <param name="culture">Culture.</param>
        public static string ToAmountString(this decimal amount, string culture = "sk-SK")
        {
            return amount.ToString("N2", new CultureInfo(culture));
        }

        /// <summary>
        /// Formats date to string with "dd.MM.yyyy" date format.
        /// </summary>
        /// <param name="date">Date</param>
        public static string ToDateString(this System.DateTime date)
        {
            // Uses the current thread culture for the date separator character.
            return date.ToString("dd.MM.yyyy");
        }
    }
}
