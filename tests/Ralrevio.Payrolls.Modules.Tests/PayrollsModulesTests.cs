/*
 * Tests the question-form extension methods and code catalogues of the payroll modules. A sample
 * form is read from `question-form.json` in the output directory. It is deserialized with the
 * project's value serializer options into either the management DTO or the public DTO. Small
 * hand-built forms and single questions cover edge cases such as blank values, bool spellings,
 * password masking and formatting of IBANs and birth numbers.
 */
using System.Text.Json;
using Ralrevio.Payrolls.Extensions;
using Ralrevio.Payrolls.Modules.QuestionForms;
using Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto;
using Ralrevio.Payrolls.Modules.QuestionForms.Public.Dto;

namespace Ralrevio.Payrolls.Modules.Tests;

public class PayrollsModulesTests
{
    /// <summary>
    /// Read once per test class. The JSON file must be copied next to the test assembly.
    /// </summary>
    private static readonly string FormJson = File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "question-form.json"));

    private static T Load<T>() => JsonSerializer.Deserialize<T>(FormJson, Constants.ValueSerializerOptions)!;

    /// <summary>
    /// Every question gets the id "q", which is enough for rules that look only at type and value.
    /// </summary>
    private static QuestionDto Question(string type, string? value) => new() { Id = "q", QuestionType = type, Value = value };

    [Fact]
    public void Form_is_walked_and_edited()
    {
        var form = Load<QuestionFormDto>();

        Assert.True(form.TryGetQuestion(QuestionIds.FirstName, out var firstName));
        Assert.Equal("Jana", firstName.Value);
        // Counts only questions with a value in the sample form.
        Assert.Equal(13, form.GetAllFilledQuestions().Count());
        // The public DTO drops its non-public sections, leaving 2.
        Assert.Equal(2, Load<QuestionFormPublicDto>().RemoveNonPublicSections().Sections.Count);

        form.RemoveQuestion(QuestionIds.FirstName);
        form.RemoveQuestionGroup(GroupIds.Payment);
        Assert.False(form.TryGetQuestion(QuestionIds.FirstName, out _));
        Assert.False(form.TryGetQuestionGroup(GroupIds.Payment, out _));

        // After removal no blank question remains. `g-custom-hobbies` goes too, so a group whose
        // questions are all blank is removed as a whole.
        form.RemoveBlankSectionsGroupsAndQuestions();
        Assert.DoesNotContain(form.GetAllQuestions(), q => string.IsNullOrWhiteSpace(q.Value));
        Assert.False(form.TryGetQuestionGroup("g-custom-hobbies", out _));
    }

    [Fact]
    public void Blank_removal_drops_groups_and_sections_left_empty()
    {
        // The first section's only question is whitespace. Its group and the section itself should
        // both disappear, while the second section stays.
        var form = new QuestionFormDto
        {
            Sections =
            [
                new SectionDto { Groups = [new QuestionGroupDto { Id = "g1", Questions = [Question("short-text", " ")] }] },
                new SectionDto { Groups = [new QuestionGroupDto { Id = "g2", Questions = [Question("short-text", "x")] }] }
            ]
        };

        form.RemoveBlankSectionsGroupsAndQuestions();

        // Exactly one section and one group must be left, and that group is `g2`.
        Assert.Equal("g2", Assert.Single(Assert.Single(form.Sections).Groups).Id);
    }

    [Fact]
    public void Answers_are_read_as_typed_values()
    {
        var form = Load<QuestionFormDto>();

        // Each answer is stored as text and parsed into the requested type. A `Try` method returns
        // false instead of throwing.
        Assert.True(form.GetQuestions("q-ralrevio-hours").Single().TryGetValueAsInt32(out int hours));
        Assert.Equal(1000, hours);
        Assert.True(form.GetQuestions("q-ralrevio-wage").Single().TryGetValueAsDecimal(out decimal wage));
        Assert.Equal(1234.56m, wage);
        Assert.True(form.GetQuestions(QuestionIds.DateOfBirth).Single().TryGetValueAsDateOnly(out DateOnly birth));
        Assert.Equal(new DateOnly(1990, 5, 12), birth);
        Assert.True(form.TryGetQuestionAsSelectAnswer("q-ralrevio-health-insurance", out var insurance));
        Assert.Equal(Constants.ForeignHealthInsuranceValue, insurance.Key);
        Assert.True(form.TryGetQuestionAsChildrenQuestionAnswer("q-ralrevio-children", out var children));
        Assert.True(Assert.Single(children.Children).IsCompletelyFilled);
        // `Assert.Same` shows that rates are shared instances, not new objects per call.
        Assert.Same(EmploymentRate.Half, form.GetQuestions("q-ralrevio-employment-rate").Single().GetValueAsEmploymentRate());
    }

    [Fact]
    public void Bool_and_select_rules()
    {
        // For a bool question, "false" counts as empty or default.
        Assert.True(Question("bool", "false").IsEmptyOrDefault());
        Assert.False(Question("bool", "yes").IsEmptyOrDefault());
        // "yes" is neither empty nor false.
        Assert.False(Question("bool", "yes").HasFalseValue());
        // Surrounding spaces and letter case are ignored when reading true.
        Assert.True(Question("bool", " True ").HasTrueValue());
        // The JSON is valid, but the question is not a select type, so no select answer is
        // returned.
        Assert.Null(Question("short-text", "{\"key\":\"99\"}").GetValueAsSelectAnswer());
        // Malformed JSON in a children question throws instead of returning null.
        Assert.Throws<JsonException>(() => Question("children-for-tax-credit", "not json").GetValueAsChildrenQuestionAnswer());
    }

    [Fact]
    public void Password_values_are_masked_whatever_the_order_they_are_set_in()
    {
        Assert.True(Load<QuestionFormDto>().TryGetQuestion(QuestionIds.PaySlipPassword, out var password));
        // A password answer loaded from JSON comes back masked as an empty string.
        Assert.Equal(string.Empty, password.Value);

        var valueFirst = new QuestionDto { Value = "secret", QuestionType = "password" };
        // The value is set before the type, yet it is still masked, so masking doesn't depend on
        // initializer order.
        Assert.Equal(string.Empty, valueFirst.Value);
        // A null password stays null rather than becoming empty.
        Assert.Null(new QuestionDto { QuestionType = "password", Value = null }.Value);
        // `OpenApiQuestionDto` keeps the password value unmasked.
        Assert.Equal("secret", new OpenApiQuestionDto { QuestionType = "password", Value = "secret" }.Value);
    }

    [Fact]
    public void Code_catalogues_list_ids_types_and_names()
    {
        var ids = QuestionIds.GetAllQuestionIds();
        Assert.Contains(QuestionIds.Iban, ids);
        // The default id prefix is not itself listed as a question id.
        Assert.DoesNotContain(QuestionIds.DefaultIdPrefix, ids);
        Assert.StartsWith(QuestionIds.CustomIdPrefix, QuestionIds.NewCustomId());
        // Only these six types are allowed for custom questions, in this order.
        Assert.Equal(["short-text", "long-text", "int", "number", "date", "bool"], QuestionType.AllCustomQuestionTypes.Select(t => t.Code));

        Assert.Equal("Dohoda o pracovnej činnosti", EmploymentType.GetEmploymentByCode("dpc")!.Name);
        // An unknown code gives null rather than throwing.
        Assert.Null(EmploymentType.GetEmploymentByCode("XYZ"));
        Assert.True("hpp" == EmploymentType.Hpp);
        // Comparing a null employment type with a code is false in both operand orders.
        Assert.False(EmploymentType.GetEmploymentByCode("XYZ") == "hpp" || "hpp" == EmploymentType.GetEmploymentByCode("XYZ"));
        Assert.Equal(5, EmploymentType.AllTypes.Count());

        // A rate can be looked up by its decimal text.
        Assert.Equal("Celý úväzok", EmploymentRate.GetEmploymentRate("1.00").Name);
        // Text that isn't a number gives the shared `Invalid` rate, not null.
        Assert.Same(EmploymentRate.Invalid, EmploymentRate.GetEmploymentRate("half"));
        // 0.66666 matches no catalogued rate. The result keeps the value rounded to four places,
        // "0.6667", with an empty name.
        var other = EmploymentRate.GetEmploymentRate(0.66666m);
        Assert.Equal(("0.6667", string.Empty), (other.Value, other.Name));
    }

    [Fact]
    public void Iban_birth_number_and_children_are_formatted()
    {
        // Spaces are removed and the characters regrouped in blocks of four.
        Assert.Equal("SK31 1200 0000 1987 4263 7541", "SK 311 200 000 019 874 263 754 1".FormatAsIban());
        // Whitespace-only input formats to an empty string.
        Assert.Equal(string.Empty, " ".FormatAsIban());
        // Ten digits get a slash after the sixth, giving 900512/1234. The six-digit input is
        // returned unchanged.
        Assert.Equal("900512/1234", "9005121234".FormatAsBirthRegistrationNumber());
        Assert.Equal("123456", "123456".FormatAsBirthRegistrationNumber());

        var answer = new ChildrenQuestionAnswer
        {
            Children =
            [
                new ChildQuestionAnswer { BirthRegistrationNumber = "1556121234" },
                new ChildQuestionAnswer { NoBirthRegistrationNumber = true, BirthRegistrationNumber = "none1234" }
            ]
        };
        // Birth numbers are formatted in place. A child flagged `NoBirthRegistrationNumber` keeps
        // its text as given.
        answer.PrepareChildrenForOutput();
        Assert.Equal(["155612/1234", "none1234"], answer.Children.Select(c => c.BirthRegistrationNumber));
    }
}
