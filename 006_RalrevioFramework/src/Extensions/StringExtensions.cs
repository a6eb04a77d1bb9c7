using System.Text.RegularExpressions;
using Ralrevio.Extensions;

namespace Ralrevio.Framework.Extensions;

internal static partial class StringExtensions
{
    /// <summary>
    /// Case is ignored and kept, so upper-case letters stay. Each run of other characters becomes
    /// one dash; "Hello, World!" gives "Hello-World".
    /// </summary>
    [GeneratedRegex("[^a-z0-9_]+", RegexOptions.IgnoreCase)]
    private static partial Regex WebalizeRegex();

    /// <summary>
    /// Returns value with <a href="https://en.wikipedia.org/wiki/Clean_URL#Slug">web friendly URLs</a> stuff
    /// like removing diacritics and replacing other than alphanumeric characters and underscores with dash.
    /// </summary>
    /// <param name="name">String to webalize.</param>
    public static string Webalize(this string name)
    {
        return String.IsNullOrEmpty(name) ? String.Empty : WebalizeRegex().Replace(name.RemoveDiacritics(), "-").Trim('-');
    }
}
