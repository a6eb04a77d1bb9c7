/*
 * Models a children answer as a list of child records. Each record has names, a birth registration
 * number, a birth date and a tax-credit start date. Each child exposes its dates as dd.MM.yyyy
 * text and reports whether every field is filled. PrepareChildrenForOutput rewrites the birth
 * numbers in place through FormatAsBirthRegistrationNumber and skips children flagged as having no
 * number.
 */
using System;
using System.Collections.Generic;
using System.Text.Json.Serialization;
using Ralrevio.Payrolls.Extensions;

namespace Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto;

public sealed class ChildQuestionAnswer
{
    public string FirstName { get; set; } = string.Empty;

    public string LastName { get; set; } = string.Empty;

    public bool NoBirthRegistrationNumber { get; set; } = false;

    public string BirthRegistrationNumber { get; set; } = string.Empty;

    public DateOnly? DateOfBirth { get; set; } = null;

    public DateOnly? TaxCreditFrom { get; set; } = null;

    /// <summary>
    /// The dot is a literal in the custom format, so 5 March 2020 gives "05.03.2020". A missing
    /// date gives an empty string.
    /// </summary>
    public string DateOfBirthAsText =>
        DateOfBirth.HasValue ? DateOfBirth.Value.ToString("dd.MM.yyyy") : string.Empty;

    public string TaxCreditFromAsText =>
        TaxCreditFrom.HasValue ? TaxCreditFrom.Value.ToString("dd.MM.yyyy") : string.Empty;

    /// <summary>
    /// NoBirthRegistrationNumber is not consulted here, so a child flagged as having no number
    /// still counts as incomplete unless BirthRegistrationNumber holds non-blank text.
    /// </summary>
    public bool IsCompletelyFilled =>
        (!string.IsNullOrWhiteSpace(FirstName))
        && (!string.IsNullOrWhiteSpace(LastName))
        && (!string.IsNullOrWhiteSpace(BirthRegistrationNumber))
        && DateOfBirth.HasValue
        && TaxCreditFrom.HasValue;
}

public sealed class ChildrenQuestionAnswer
{
    public List<ChildQuestionAnswer> Children { get; set; } = [];
}

public static class ChildrenQuestionAnswerExtensions
{
    /// <summary>
    /// This mutates the children in place, so call it once per answer.
    /// </summary>
    public static void PrepareChildrenForOutput(this ChildrenQuestionAnswer answer)
        => answer.FormatBirthNumbers();

    private static void FormatBirthNumbers(this ChildrenQuestionAnswer answer)
        => answer.Children.ForEach(child =>
        {
            // The slash is inserted at position 6 on every call. "8001011234" becomes
            // "800101/1234", and a second pass would give "800101//1234". Values of six characters
            // or fewer, and blank values, come back unchanged or empty.
            if (!child.NoBirthRegistrationNumber)
            {
                child.BirthRegistrationNumber = child.BirthRegistrationNumber.FormatAsBirthRegistrationNumber();
            }
        });
}
