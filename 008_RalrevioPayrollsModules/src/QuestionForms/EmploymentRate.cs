using Ralrevio.Payrolls.Properties;
using System.Globalization;

namespace Ralrevio.Payrolls.Modules.QuestionForms;

/// <summary>
/// Pracovný úväzok.
/// </summary>
public class EmploymentRate
{
    /// <summary>
    /// Private so that callers only get instances from the named rates or from Create. Equal rates
    /// may still be different instances, because Create builds a new one for any unlisted value.
    /// </summary>
    private EmploymentRate(string value, string name)
    {
        Value = value;
        Name = name;
    }

    /// <summary>
    /// Pracovný úväzok, ktorý je zadaný. Nie je to validná hodnota.
    /// </summary>
    public static EmploymentRate Invalid { get; } = new(string.Empty, string.Empty);

    /// <summary>
    /// Celý úväzok.
    /// </summary>
    public static EmploymentRate Full { get; } = new("1", Resources.EmploymentRate_Full);

    /// <summary>
    /// 1/2 úväzok.
    /// </summary>
    public static EmploymentRate Half { get; } = new("0.5", Resources.EmploymentRate_Half);

    /// <summary>
    /// 3/4 úväzok.
    /// </summary>
    public static EmploymentRate ThreeQuarters { get; } = new("0.75", Resources.EmploymentRate_ThreeQuarters);

    /// <summary>
    /// 2/3 úväzok.
    /// </summary>
    public static EmploymentRate TwoThirds { get; } = new("0.6667", Resources.EmploymentRate_TwoThirds);

    /// <summary>
    /// 1/3 úväzok.
    /// </summary>
    public static EmploymentRate OneThird { get; } = new("0.3333", Resources.EmploymentRate_OneThird);

    /// <summary>
    /// 1/4 úväzok.
    /// </summary>
    public static EmploymentRate OneQuarter { get; } = new("0.25", Resources.EmploymentRate_OneQuarter);

    private static readonly decimal DecimalFull = 1;
    private static readonly decimal DecimalHalf = 0.5m;
    private static readonly decimal DecimalThreeQuarters = 0.75m;
    private static readonly decimal DecimalTwoThirds = 0.6667m;
    private static readonly decimal DecimalOneThird = 0.3333m;
    private static readonly decimal DecimalOneQuarter = 0.25m;

    /// <summary>
    /// Vráti <c cref="EmploymentRate"/> z <paramref name="value"/>.
    /// </summary>
    /// <param name="value">Hodnota.</param>
    /// <returns>Vráti <c cref="EmploymentRate"/> pre hodnotu, inak neplatnú.</returns>
    public static EmploymentRate GetEmploymentRate(string value)
    {
        // InvariantCulture means "0.5" parses on any server culture, while "0,5" does not. A null,
        // empty or non-numeric value falls through to Invalid.
        if (decimal.TryParse(value, NumberStyles.Number, CultureInfo.InvariantCulture, out var decimalValue))
        {
            return Create(decimalValue);
        }

        return EmploymentRate.Invalid;
    }

    /// <summary>
    /// Vráti <c cref="EmploymentRate"/> z <paramref name="value"/>.
    /// </summary>
    /// <param name="value">Hodnota.</param>
    /// <returns>Vráti <c cref="EmploymentRate"/> pre hodnotu.</returns>
    public static EmploymentRate GetEmploymentRate(decimal value)
    {
        // Any decimal is accepted. Values outside the six known rates come back with an empty Name
        // rather than as Invalid.
        return Create(value);
    }

    /// <summary>
    /// Decimal equality ignores scale, so "1.00" matches Full and "0.50" matches Half. Matching is
    /// exact: 0.6667 gives TwoThirds, but 0.666 or 0.66666 do not. 0.66666 falls through and gets
    /// Value "0.6667" (at most four decimals) and an empty Name, so it looks like TwoThirds but is
    /// not that instance.
    /// </summary>
    private static EmploymentRate Create(decimal value) =>
        value switch
        {
            var v when v == EmploymentRate.DecimalFull => EmploymentRate.Full,
            var v when v == EmploymentRate.DecimalHalf => EmploymentRate.Half,
            var v when v == EmploymentRate.DecimalThreeQuarters => EmploymentRate.ThreeQuarters,
            var v when v == EmploymentRate.DecimalTwoThirds => EmploymentRate.TwoThirds,
            var v when v == EmploymentRate.DecimalOneThird => EmploymentRate.OneThird,
            var v when v == EmploymentRate.DecimalOneQuarter => EmploymentRate.OneQuarter,
            var v => new EmploymentRate(v.ToString("0.####", CultureInfo.InvariantCulture), string.Empty)
        };

    /// <summary>
    /// Hodnota.
    /// </summary>
    public string Value { get; }

    /// <summary>
    /// Názov úväzku.
    /// </summary>
    public string Name { get; }
}
