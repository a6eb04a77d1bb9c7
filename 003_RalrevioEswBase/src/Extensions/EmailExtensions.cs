using System.Linq;
using System.Text.RegularExpressions;

namespace Ralrevio.Esw.Base.Extensions
{
    /// <summary>
    /// Extension methods for Email.
    /// </summary>
    public static class EmailExtensions
    {
        /// <summary>
        /// Runs of whitespace, commas or semicolons count as one separator. A leading or trailing
        /// separator still yields an empty entry.
        /// </summary>
        private const string EmailDelimiterPattern = @"[\s,;]+";

        /// <summary>
        /// Split multiple emails separated by whitespace, comma or semicolon.
        /// </summary>
        /// <param name="emails">Input string.</param>
        /// <returns>Emails.</returns>
        public static System.Collections.Generic.IEnumerable<string> SplitMultipleEmails(this string emails)
        {
            return string.IsNullOrEmpty(emails) ? new System.Collections.Generic.List<string>() :
                Regex.Split(emails, EmailDelimiterPattern).ToList();
        }
    }
}
