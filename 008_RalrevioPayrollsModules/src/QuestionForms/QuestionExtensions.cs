namespace Ralrevio.Payrolls.Modules.QuestionForms
{
    using Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto;
    using System;
    using System.Globalization;
    using System.Text.Json;

    /// <summary>
    /// Extension methods for <see cref="IQuestion"/>.
    /// </summary>
    public static class QuestionExtensions
    {
        /// <summary>
        /// Is the question a custom question?
        /// </summary>
        /// <param name="question">Question.</param>
        public static bool IsCustomQuestion(this IQuestionBase question)
        {
            // Ordinal and case-sensitive. Only ids starting exactly with "q-custom-" count as
            // custom.
            return question.Id.StartsWith(QuestionIds.CustomIdPrefix, StringComparison.Ordinal);
        }

        /// <summary>
        /// Is the question is for the <paramref name="questionType"/>?
        /// </summary>
        /// <param name="question">Question.</param>
        /// <param name="questionType">Question type name.</param>
        public static bool IsQuestionType(this IQuestionBase question, string questionType)
        {
            // Type codes must match exactly in case, for example "bool" and not "Bool".
            return question.QuestionType.Equals(questionType, StringComparison.Ordinal);
        }

        /// <summary>
        /// Is the question is for the <paramref name="destQuestionType"/>?
        /// </summary>
        /// <param name="srcQuestionType">Source question type.</param>
        /// <param name="destQuestionType">Destination question type.</param>
        public static bool IsQuestionType(this string srcQuestionType, string destQuestionType)
        {
            return srcQuestionType.Equals(destQuestionType, StringComparison.Ordinal);
        }

        /// <summary>
        /// Is the question's id same as <paramref name="id"/>?
        /// </summary>
        /// <param name="question">Question.</param>
        /// <param name="id">Question id..</param>
        public static bool HasId(this IQuestionBase question, string id)
        {
            return question.Id.Equals(id, StringComparison.Ordinal);
        }

        /// <summary>
        /// Is the question value empty or default?
        /// </summary>
        /// <param name="question">Question.</param>
        public static bool IsEmptyOrDefault(this IQuestion question)
        {
            // A null or empty value counts as empty. For a "bool" question, "false" also counts as
            // default. Any other non-empty value, including an unparsable bool, counts as filled.
            if (string.IsNullOrEmpty(question.Value))
            {
                return true;
            }
            else if (question.QuestionType.Equals("bool", StringComparison.Ordinal)
                && bool.TryParse(question.Value, out bool boolValue))
            {
                return !boolValue;
            }

            return false;
        }

        /// <summary>
        /// Has the question <c>TRUE</c> value?
        /// </summary>
        /// <param name="question">Question.</param>
        /// <returns><c>True</c> when the question has <c>TRUE</c> value. <c>False</c> when question value is not <c>TRUE</c> or is not <c>bool</c> at all.</returns>
        public static bool HasTrueValue(this IQuestion question)
        {
            // An unparsable or empty value gives false here, the same as an explicit "false".
            return GetValueAsBoolean(question) ?? false;
        }

        /// <summary>
        /// Has the question <c>FALSE</c> value?
        /// </summary>
        /// <param name="question">Question.</param>
        /// <returns><c>True</c> when the question has <c>FALSE</c> value. <c>False</c> when question value is not <c>FALSE</c> or is not <c>bool</c> at all.</returns>
        public static bool HasFalseValue(this IQuestion question)
        {
            // Only a parsable "false" gives true. An empty or unparsable value gives false, so
            // this is not simply !HasTrueValue.
            var boolValue = GetValueAsBoolean(question);
            return boolValue.HasValue && boolValue.Value == false;
        }

        /// <summary>
        /// Tries to get the question's value as <see cref="bool"/>.
        /// </summary>
        /// <param name="question">Question.</param>
        /// <returns><c>True</c> value for <see cref="bool"/> question's value. <c>False</c> value for <see cref="bool"/> question's value. <c>Null</c> when the question's value is not <see cref="bool"/>.</returns>
        public static bool? GetValueAsBoolean(this IQuestion question)
        {
            // The question type is not checked. Any question whose value parses as a bool returns
            // it.
            if (!question.TryGetValueAsBoolean(out bool value))
            {
                return null;
            }

            return value;
        }

        /// <summary>
        /// Tries to get the question's value as <see cref="bool"/>.
        /// </summary>
        /// <param name="question">Question.</param>
        /// <param name="value">Output value.</param>
        /// <returns><c>true</c> when question's value is a valid <see cref="bool"/>, otherwise <c>false</c>.</returns>
        public static bool TryGetValueAsBoolean(this IQuestion question, out bool value)
        {
            // bool.TryParse ignores case and surrounding whitespace, so "True" and " false "
            // parse. A null value gives false with value set to false.
            return bool.TryParse(question.Value, out value);
        }

        /// <summary>
        /// Tries to get question's value as 32-bit integer.
        /// </summary>
        /// <param name="question">Question.</param>
        /// <param name="value">Output value.</param>
        public static bool TryGetValueAsInt32(this IQuestion question, out int value)
        {
            // NumberStyles.Number allows thousands separators and a zero fraction: "1,000" gives
            // 1000 and "5.0" gives 5, but "5.5" fails.
            return int.TryParse(question.Value, NumberStyles.Number, CultureInfo.InvariantCulture, out value);
        }

        /// <summary>
        /// Tries to get question's value as 64-bit integer.
        /// </summary>
        /// <param name="question">Question.</param>
        /// <param name="value">Output value.</param>
        public static bool TryGetValueAsInt64(this IQuestion question, out long value)
        {
            return long.TryParse(question.Value, NumberStyles.Number, CultureInfo.InvariantCulture, out value);
        }

        /// <summary>
        /// Tries to get question's value as decimal.
        /// </summary>
        /// <param name="question">Question.</param>
        /// <param name="value">Output value.</param>
        public static bool TryGetValueAsDecimal(this IQuestion question, out decimal value)
        {
            // Invariant culture is used, so "1,5" is read with ',' as a group separator rather
            // than a decimal comma.
            return decimal.TryParse(question.Value, NumberStyles.Number, CultureInfo.InvariantCulture, out value);
        }

        /// <summary>
        /// Tries to get question's value as date.
        /// </summary>
        /// <param name="question">Question.</param>
        /// <param name="value">Output value.</param>
        public static bool TryGetValueAsDateOnly(this IQuestion question, out DateOnly value)
        {
            // No culture or format is passed, so the server's current culture decides which date
            // strings parse.
            return DateOnly.TryParse(question.Value, out value);
        }

        /// <summary>
        /// Tries to get question's value as <see cref="ChildrenQuestionAnswer"/>.
        /// </summary>
        /// <param name="question">The question.</param>
        public static ChildrenQuestionAnswer? GetValueAsChildrenQuestionAnswer(this IQuestion question)
        {
            // Deserialization runs only for "children-for-tax-credit" questions. Malformed JSON
            // throws rather than returning null.
            if (question.IsQuestionType("children-for-tax-credit") && question.HasValue())
            {
                return JsonSerializer.Deserialize<ChildrenQuestionAnswer>(question.Value, Constants.ValueSerializerOptions);
            }

            return null;
        }

        /// <summary>
        /// Tries to get question's value as <see cref="SelectQuestionAnswer"/>.
        /// </summary>
        /// <param name="question">The question.</param>
        public static SelectQuestionAnswer? GetValueAsSelectAnswer(this IQuestion question)
        {
            // Only "select" questions are read. A JSON "null" value also yields null.
            if (question.IsQuestionType("select") && question.HasValue())
            {
                return JsonSerializer.Deserialize<SelectQuestionAnswer>(question.Value, Constants.ValueSerializerOptions);
            }

            return null;
        }

        /// <summary>
        /// Tries to get question's value as <see cref="SelectQuestionAnswer"/>.
        /// </summary>
        /// <param name="question">The question.</param>
        /// <param name="value">Output value.</param>
        public static bool TryGetValueAsSelectAnswer(this IQuestion question, [System.Diagnostics.CodeAnalysis.NotNullWhen(true)] out SelectQuestionAnswer? value)
        {
            // NotNullWhen(true) lets callers use value without a null check after a true result.
            value = question.GetValueAsSelectAnswer();
            return value != null;
        }

        /// <summary>
        /// Indicates whether the question has a value indicating a foreign health insurance.
        /// </summary>
        /// <param name="question">The question.</param>
        public static bool HasForeignHealthInsuranceValue(this IQuestion question)
        {
            // This is true only when the select key is exactly "99" (ordinal string equality).
            var value = question.GetValueAsSelectAnswer();
            return value != null && value.Key == Constants.ForeignHealthInsuranceValue;
        }

        /// <summary>
        /// Vráti hodnotu ako <seealso cref="EmploymentRate"/>
        /// </summary>
        /// <param name="question">Otázka</param>
        public static EmploymentRate GetValueAsEmploymentRate(this IQuestion question)
        {
            // An unparsable value gives EmploymentRate.Invalid, never null.
            return EmploymentRate.GetEmploymentRate(question.Value);
        }
    }
}
