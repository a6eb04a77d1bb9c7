using System.Diagnostics.CodeAnalysis;

namespace Ralrevio.Payrolls.Modules.QuestionForms;

/// <summary>
/// Base interface for all questions in a section.
/// </summary>
public interface IQuestion : IQuestionBase
{
    /// <summary>
    /// Question value. Stored as string and should be converted to concrete question
    /// type when used (for example: int...).
    /// </summary>
    string Value { get; set; }

    /// <summary>
    /// Returns true when question has filled Value.
    /// </summary>
    [MemberNotNullWhen(true, "Value")]
    bool HasValue();
}
