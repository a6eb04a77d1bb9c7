using System.Collections.ObjectModel;
using System.Reflection;

namespace Ralrevio.Payrolls.Modules.QuestionForms;

/// <summary>
/// Typ otázky.
/// </summary>
public class QuestionType
{
    /// <summary>
    /// This collects every public static QuestionType property. AllCustomQuestionTypes is excluded
    /// because its type is IReadOnlyCollection.
    /// </summary>
    private static ReadOnlyCollection<QuestionType> GetAllCustomQuestionTypes()
    {
        return new ReadOnlyCollection<QuestionType>(typeof(QuestionType).GetProperties(BindingFlags.Public | BindingFlags.Static)
            .Where(p => p.PropertyType == typeof(QuestionType))
            .Select(p => (QuestionType)p.GetValue(null)!)
            .ToList());
    }

    /// <summary>
    /// Konštruktor.
    /// </summary>
    /// <param name="code">Kódy typu otázky.</param>
    public QuestionType(string code)
    {
        // The constructor is public, so code outside this class can create types that
        // AllCustomQuestionTypes does not list.
        Code = code;
    }

    /// <summary>
    /// Kód typu otázky.
    /// </summary>
    public string Code { get; }

    /// <summary>
    /// Krátky text.
    /// </summary>
    public static QuestionType ShortText { get; } = new QuestionType("short-text");

    /// <summary>
    /// Dlhý text.
    /// </summary>
    public static QuestionType LongText { get; } = new QuestionType("long-text");

    /// <summary>
    /// Celé číslo.
    /// </summary>
    public static QuestionType Integer { get; } = new QuestionType("int");

    /// <summary>
    /// Číslo.
    /// </summary>
    public static QuestionType Number { get; } = new QuestionType("number");

    /// <summary>
    /// Dátum.
    /// </summary>
    public static QuestionType Date { get; } = new QuestionType("date");

    /// <summary>
    /// Boolean.
    /// </summary>
    public static QuestionType Boolean { get; } = new QuestionType("bool");

    /// <summary>
    /// Všetky typy custom otázok.
    /// </summary>
    public static IReadOnlyCollection<QuestionType> AllCustomQuestionTypes { get; } = GetAllCustomQuestionTypes();
}
