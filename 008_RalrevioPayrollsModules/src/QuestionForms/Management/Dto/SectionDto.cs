/*
 * Defines the concrete section types for regular and OpenAPI forms. Helpers on regular sections
 * test whether every question is empty or default, list the questions of a given type, and remove
 * custom groups in place.
 */
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Linq;

namespace Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto
{
    public class SectionDto : SectionBaseDto<QuestionGroupDto>
    {
    }

    public class OpenApiSectionDto : SectionBaseDto<OpenApiQuestionGroupDto>
    {
    }

    public static class SectionDtoExtensions
    {
        /// <summary>
        /// A section with no groups, or with only empty groups, counts as all empty or default.
        /// </summary>
        public static bool AllQuestionsAreEmptyOrDefault(this SectionDto section) =>
            section.Groups.All(g => g.AllQuestionsAreEmptyOrDefault());

        public static IEnumerable<QuestionDto> GetAllQuestionsOfType(this SectionDto section, string questionType) =>
            section.Groups
                .SelectMany(group => group.Questions)
                .Where(question => question.IsQuestionType(questionType));

        public static void RemoveCustomGroups(this SectionDto section) =>
            section.Groups.RemoveAll(x => x.IsCustomGroup());
    }
}
