namespace Ralrevio.Payrolls.Modules.QuestionForms;

/// <summary>
/// Base interface for all questions in a section.
/// </summary>
public interface IQuestionBase
{
    /// <summary>
    /// Question Id. Should not be null for IQuestion.
    /// </summary>
    string Id { get; set; }

    /// <summary>
    /// Question title.
    /// </summary>
    string Title { get; set; }

    /// <summary>
    /// Question type.
    /// </summary>
    string QuestionType { get; set; }

    /// <summary>
    /// Additional description about question.
    /// </summary>
    string? Description { get; set; }
}
