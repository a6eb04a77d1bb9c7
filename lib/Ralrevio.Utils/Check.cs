/*
 * Argument guards that return the checked value so they can be used inline;
 * CallerArgumentExpression fills the parameter name from the caller's argument text, so
 * Check.NotNull(repo) reports repo.
 */
using System.Runtime.CompilerServices;

namespace Ralrevio.Utils;

/// <summary>
/// Guards for arguments.
/// </summary>
public static class Check
{
    public static T NotNull<T>(T? value, [CallerArgumentExpression(nameof(value))] string? parameterName = null)
        => value ?? throw new ArgumentNullException(parameterName);

    public static string NotNullOrEmpty(string? value, [CallerArgumentExpression(nameof(value))] string? parameterName = null)
        => string.IsNullOrEmpty(value)
            ? throw new ArgumentException("Value can not be null or empty.", parameterName)
            : value;

    /// <summary>
    /// Unlike NotNullOrEmpty, this also rejects strings of only white space, such as "  ".
    /// </summary>
    public static string NotNullOrWhiteSpace(string? value, [CallerArgumentExpression(nameof(value))] string? parameterName = null)
        => string.IsNullOrWhiteSpace(value)
            ? throw new ArgumentException("Value can not be null, empty or white space.", parameterName)
            : value;
}
