/*
 * Pairs a question id with its answer value, which may be null.
 */
namespace Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto;

public sealed class QuestionAnswer
{
    public string Id { get; set; } = string.Empty;

    public string? Value { get; set; } = null!;
}
