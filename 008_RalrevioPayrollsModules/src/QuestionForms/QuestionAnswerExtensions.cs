namespace Ralrevio.Payrolls.Modules.QuestionForms
{
    using Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto;
    using System;
    using System.Text.Json;

    /// <summary>
    /// Extension methods for <see cref="QuestionAnswer"/>.
    /// </summary>
    public static class QuestionAnswerExtensions
    {
        /// <summary>
        /// Is the answer for a custom question?
        /// </summary>
        /// <param name="questionAnswer">Answer.</param>
        public static bool IsCustomQuestionAnswer(this QuestionAnswer questionAnswer)
        {
            // The prefix check is ordinal and case-sensitive, so an id starting "Q-CUSTOM-" is not
            // treated as custom.
            return questionAnswer.Id.StartsWith(QuestionIds.CustomIdPrefix, StringComparison.Ordinal);
        }
    }
}
