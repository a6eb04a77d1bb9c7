using System.Text.RegularExpressions;

namespace Ralrevio.Payrolls.Extensions;

/// <summary>
/// This class contains extension methods for string.
/// </summary>
public static partial class StringExtensions
{
    /// <summary>
    /// Length of the first part of a birth registration number, after which the slash goes.
    /// </summary>
    private const int BirthRegistrationNumberFirstPartLength = 6;

    [GeneratedRegex(".{4}")]
    private static partial Regex FormatIbanRegex();

    /// <summary>
    /// Formats IBAN in "space-separated format".
    /// Example:
    ///     "SK1234567890123456789012",
    ///     result: "SK12 3456 7890 1234 5678 9012"
    ///     OR (when input has any spaces - should not)
    ///     "SK 123 456 789 012 345 678 901 2",
    ///     result: "SK12 3456 7890 1234 5678 9012"
    /// </summary>
    /// <param name="input">IBAN input.</param>
    /// <returns>IBAN in space-separated format.</returns>
    public static string FormatAsIban(this string input)
    {
        if (string.IsNullOrWhiteSpace(input))
        {
            return string.Empty;
        }

        // Remove all spaces and then insert spaces in specific places using regex
        var valueWithoutSpaces = input.Replace(" ", string.Empty);
        // Groups of exactly four get a trailing space that TrimEnd drops; a shorter tail stays
        // unspaced. Example: 24 characters become six groups, 29 characters in all.
        return FormatIbanRegex().Replace(valueWithoutSpaces, "$0 ").TrimEnd();
    }

    /// <summary>
    /// Format value as birth regisration number.
    /// </summary>
    /// <param name="value">Value to format.</param>
    /// <returns>Formated value.</returns>
    public static string FormatAsBirthRegistrationNumber(this string value)
    {
        if (string.IsNullOrWhiteSpace(value))
        {
            return string.Empty;
        }

        // Values of six characters or fewer come back unchanged, without a slash.
        if (value.Length <= BirthRegistrationNumberFirstPartLength)
        {
            return value;
        }

        // Example: "1234567890" becomes "123456/7890". No check is made for an existing slash, so
        // formatting twice adds another.
        return value.Insert(BirthRegistrationNumberFirstPartLength, "/");
    }
}
