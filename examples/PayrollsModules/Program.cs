// Example of part 008: reads a question form and prints what the payroll contracts compute from it.
using System.Text.Json;
using Ralrevio.Payrolls.Extensions;
using Ralrevio.Payrolls.Modules.QuestionForms;
using Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto;

// With no argument, the form is read from question-form.json next to the running program.
string path = args.Length > 0 ? args[0] : Path.Combine(AppContext.BaseDirectory, "question-form.json");
string json = File.ReadAllText(path);
var form = JsonSerializer.Deserialize<QuestionFormDto>(json, Constants.ValueSerializerOptions)!;

// walk and edit the form
Console.WriteLine($"Form {form.Key}: {form.GetAllQuestions().Count()} questions, {form.GetAllFilledQuestions().Count()} filled");
if (form.TryGetQuestion(QuestionIds.FirstName, out var firstName))
{
    Console.WriteLine($"First name: {firstName.Value}");
}
// The same JSON is parsed a second time as the preview type, and RemoveNonPublicSections is
// applied to that copy, so form keeps all its sections and the next line can compare the two
// counts.
var preview = JsonSerializer.Deserialize<QuestionFormPreviewDto>(json, Constants.ValueSerializerOptions)!.RemoveNonPublicSections();
Console.WriteLine($"Public sections: {preview.Sections.Count} of {form.Sections.Count}");

// typed answers
foreach (var question in form.GetAllFilledQuestions())
{
    // Each typed arm needs its Try call to succeed: an Integer question whose value does not
    // parse, for example "abc", fails the when guard, matches no other arm and falls to the
    // default, printing as text.
    string typed = question.QuestionType switch
    {
        QuestionTypes.Integer when question.TryGetValueAsInt32(out int i) => $"int {i}",
        QuestionTypes.Number when question.TryGetValueAsDecimal(out decimal d) => $"decimal {d}",
        QuestionTypes.Date when question.TryGetValueAsDateOnly(out DateOnly date) => $"date {date:yyyy-MM-dd}",
        QuestionTypes.Boolean => $"bool {question.GetValueAsBoolean()}, default: {question.IsEmptyOrDefault()}",
        QuestionTypes.Select => $"select {question.GetValueAsSelectAnswer()?.Key}, foreign insurance: {question.HasForeignHealthInsuranceValue()}",
        QuestionTypes.EmploymentRate => $"rate {question.GetValueAsEmploymentRate().Name}",
        QuestionTypes.TypeOfEmployment => $"employment {EmploymentType.GetEmploymentByCode(question.Value)?.Name}",
        QuestionTypes.Iban => $"IBAN {question.Value!.FormatAsIban()}",
        QuestionTypes.BirthRegistrationNumber => $"birth number {question.Value!.FormatAsBirthRegistrationNumber()}",
        QuestionTypes.ChildrenForTaxCredit => $"children {FormatChildren(question.GetValueAsChildrenQuestionAnswer()!)}",
        _ => $"text '{question.Value}'"
    };
    Console.WriteLine($"  {question.Id}: {typed}");
}

// password masking
if (form.TryGetQuestion(QuestionIds.PaySlipPassword, out var password))
{
    // The value is printed exactly as the question returns it, whatever form it is stored in.
    Console.WriteLine($"Pay slip password read back: '{password.Value}'");
}

// remove blank parts
form.RemoveBlankSectionsGroupsAndQuestions();
// RemoveBlankSectionsGroupsAndQuestions is called on form itself, so these counts can be smaller
// than the ones printed at the start.
Console.WriteLine($"After removing blanks: {form.Sections.Count} sections, {form.GetAllQuestions().Count()} questions");

// code catalogues
Console.WriteLine($"Default question ids: {QuestionIds.GetAllQuestionIds().Count}, custom question types: {string.Join(", ", QuestionType.AllCustomQuestionTypes.Select(t => t.Code))}");
Console.WriteLine($"Employment types: {string.Join("; ", EmploymentType.AllTypes.Select(t => $"{t.Code} = {t.Name}"))}");

// PrepareChildrenForOutput is called before Children is read, so each child is printed as it
// stands after that call.
static string FormatChildren(ChildrenQuestionAnswer answer)
{
    answer.PrepareChildrenForOutput();
    return string.Join(", ", answer.Children.Select(c => $"{c.FirstName} {c.LastName} {c.BirthRegistrationNumber} born {c.DateOfBirthAsText}, complete: {c.IsCompletelyFilled}"));
}
