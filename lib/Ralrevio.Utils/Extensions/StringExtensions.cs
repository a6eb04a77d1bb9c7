/*
 * String helpers: a null-tolerant emptiness test and diacritic removal.
 */
using System.Globalization;
using System.Text;

namespace Ralrevio.Extensions;

public static class StringExtensions
{
    public static bool IsNullOrEmpty(this string? value) => string.IsNullOrEmpty(value);

    /// <summary>
    /// Removes diacritics (accents) from the text.
    /// </summary>
    public static string RemoveDiacritics(this string value)
    {
        var sb = new StringBuilder(value.Length);
        // FormD splits accented letters into a base letter plus combining marks, which are
        // dropped; é becomes e, and FormC recomposes the rest.
        foreach (char c in value.Normalize(NormalizationForm.FormD))
        {
            if (CharUnicodeInfo.GetUnicodeCategory(c) != UnicodeCategory.NonSpacingMark)
            {
                sb.Append(c);
            }
        }
        return sb.ToString().Normalize(NormalizationForm.FormC);
    }
}
