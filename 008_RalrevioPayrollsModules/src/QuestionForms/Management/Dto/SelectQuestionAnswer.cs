namespace Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto;

/// <summary>
/// The answer of a "select" question: the key of the chosen option.
/// </summary>
public sealed class SelectQuestionAnswer
{
    public string Key { get; set; } = string.Empty;
}
