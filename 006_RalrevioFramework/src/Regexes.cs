/*
 * Source-generated, case-insensitive regex matching runs of characters other than a-z, 0-9 and
 * underscore.
 */
using System.Text.RegularExpressions;

namespace Ralrevio.Framework;

/// <summary>
/// Reusable regex evaluators.
/// </summary>
internal static partial class Regexes
{
    [GeneratedRegex(@"[^a-z0-9_]+", RegexOptions.IgnoreCase)]
    internal static partial Regex NameValidationRegex();
}
