using System.Text.Json;

namespace Ralrevio.Payrolls.Modules.QuestionForms;

/// <summary>
/// Konštanty pre správu otázok.
/// </summary>
public static class Constants
{
    /// <summary>
    /// String comparer pre id otázky.
    /// </summary>
    public static IEqualityComparer<string> ItemIdComparer { get; } = StringComparer.Ordinal;

    /// <summary>
    /// String comparison pre id otázky.
    /// </summary>
    public const StringComparison ItemIdComparison = StringComparison.Ordinal;

    /// <summary>
    /// Formát dátumu pre <c>REST API</c>.
    /// </summary>
    public const string ApiDateFormat = "yyyy-MM-dd";

    /// <summary>
    /// Formát dátumu pre <c>UI display</c>.
    /// </summary>
    public const string DisplayDateFormat = "dd.MM.yyyy";

    /// <summary>
    /// Hodnota pre nevyplnené vzdelanie.
    /// </summary>
    public const string UnfilledEducationValue = "1";

    /// <summary>
    /// Hodnota pre <c>foreign</c> zdravotnú poisťovňu.
    /// </summary>
    public const string ForeignHealthInsuranceValue = "99";

    /// <summary>
    /// Serialization setting pre ukladanie odpovedí.
    /// </summary>
    public static JsonSerializerOptions ValueSerializerOptions { get; } = new JsonSerializerOptions()
    {
        PropertyNameCaseInsensitive = true
    };
}
