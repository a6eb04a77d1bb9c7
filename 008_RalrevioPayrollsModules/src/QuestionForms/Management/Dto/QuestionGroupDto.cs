/*
 * Defines the concrete question group types for regular and OpenAPI forms. It adds helpers on
 * regular groups: ordinal id matching, a test that every question is empty or default, and
 * detection of custom groups by the "g-custom-" id prefix.
 */
using System;
using System.Linq;

namespace Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto
{
    public class QuestionGroupDto : QuestionGroupBaseDto<QuestionDto>
    {
    }

    public class OpenApiQuestionGroupDto : QuestionGroupBaseDto<OpenApiQuestionDto>
    {
    }

    public static class QuestionGroupDtoExtensions
    {
        public static bool HasId(this QuestionGroupDto group, string id) => group.Id.Equals(id, StringComparison.Ordinal);

        /// <summary>
        /// All returns true for a group with no questions.
        /// </summary>
        public static bool AllQuestionsAreEmptyOrDefault(this QuestionGroupDto group) =>
           group.Questions.All(q => q.IsEmptyOrDefault());

        public static bool IsCustomGroup(this QuestionGroupDto group) => group.Id.StartsWith(
            "g-custom-",
            StringComparison.Ordinal);
    }
}
