/*
 * Provides extension methods that search, filter and prune a question form by walking its
 * Sections, each section's Groups and each group's Questions in order. Single lookups by id use
 * ordinal comparison and return the first match. The id-list filters use Constants.ItemIdComparer
 * instead. The Remove methods change the form in place, either by assigning rebuilt lists or by
 * deleting items from the existing ones. The typed Try helpers combine a question lookup with
 * parsing its Value. The file also defines the regular, OpenAPI and preview form types, which
 * differ in section type and extra fields.
 */
using Ralrevio.Payrolls.Modules.QuestionForms.Public.Dto;
using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Linq;

namespace Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto
{
    /// <summary>
    /// Adds a key, extra properties and an optional start-of-employment date to the base form, with
    /// SectionDto sections.
    /// </summary>
    public class QuestionFormDto : QuestionFormBaseDto<SectionDto>
    {
        public string Key { get; set; } = string.Empty;
        public ExtraProperties ExtraProperties { get; set; } = new ExtraProperties();
        public DateOnly? StartOfEmployment { get; set; }
    }

    /// <summary>
    /// This OpenAPI variant is built on OpenApiSectionDto, the section type parameterized with
    /// OpenApiQuestionGroupDto. It has a start date but no key or extra properties.
    /// </summary>
    public class OpenApiQuestionFormDto : QuestionFormBaseDto<OpenApiSectionDto>
    {
        public DateOnly? StartOfEmployment { get; set; }
    }

    /// <summary>
    /// The preview form has extra properties but no key or start date.
    /// </summary>
    public class QuestionFormPreviewDto : QuestionFormBaseDto<SectionDto>
    {
        public ExtraProperties ExtraProperties { get; set; } = new ExtraProperties();
    }

    public static class QuestionFormDtoExtensions
    {
        /// <summary>
        /// Null goes through the Value setter, so ProcessValue runs and returns null unchanged.
        /// Nothing happens when no question has the id.
        /// </summary>
        public static void RemoveQuestionValue(this QuestionFormDto questionForm, string questionId)
        {
            if (questionForm.TryGetQuestion(questionId, out var question))
            {
                question.Value = null;
            }
        }

        /// <summary>
        /// Matches the id against group ids, not question ids, ordinally and across all sections.
        /// It returns the first match, and group is null on false.
        /// </summary>
        public static bool TryGetQuestionGroup(
            this QuestionFormDto questionForm,
            string questionId,
            [NotNullWhen(true)] out QuestionGroupDto? group)
        {
            group = questionForm.Sections
                .SelectMany(section => section.Groups)
                .FirstOrDefault(q => q.Id.Equals(questionId, StringComparison.Ordinal));

            return group is not null;
        }

        /// <summary>
        /// Uses an ordinal, case-sensitive match on question ids across all sections and groups.
        /// The first match wins and later duplicates are ignored.
        /// </summary>
        public static bool TryGetQuestion(
            this QuestionFormDto questionForm,
            string questionId,
            [NotNullWhen(true)] out QuestionDto? question)
        {
            question = questionForm.Sections
                .SelectMany(section => section.Groups)
                .SelectMany(group => group.Questions)
                .FirstOrDefault(q => q.Id.Equals(questionId, StringComparison.Ordinal));

            return question is not null;
        }

        /// <summary>
        /// The sequence is lazy, so changes made to the form before enumeration show up in the
        /// result.
        /// </summary>
        public static IEnumerable<QuestionDto> GetAllQuestions(this QuestionFormDto questionForm) =>
            questionForm.Sections
                .SelectMany(section => section.Groups)
                .SelectMany(group => group.Questions);

        /// <summary>
        /// Filled means HasValue, that is non-null and non-empty. A whitespace-only value therefore
        /// counts as filled here, although RemoveBlankSectionsGroupsAndQuestions would drop it.
        /// </summary>
        public static IEnumerable<QuestionDto> GetAllFilledQuestions(this QuestionFormDto questionForm) =>
            questionForm.Sections
                .SelectMany(section => section.Groups)
                .SelectMany(group => group.Questions)
                .Where(question => question.HasValue());

        /// <summary>
        /// Ids are matched through Constants.ItemIdComparer rather than the ordinal comparison that
        /// TryGetQuestion uses. When no ids are passed, the result is empty.
        /// </summary>
        public static IEnumerable<QuestionDto> GetQuestions(this QuestionFormDto questionForm, params string[] questionIds) =>
            questionForm.Sections
                .SelectMany(section => section.Groups)
                .SelectMany(group => group.Questions)
                .Where(question => questionIds.Contains(question.Id, Constants.ItemIdComparer));

        /// <summary>
        /// HasValue is checked before the id lookup, so unfilled questions never reach the
        /// comparer.
        /// </summary>
        public static IEnumerable<QuestionDto> GetFilledQuestions(this QuestionFormDto questionForm, params string[] questionIds) =>
            questionForm.Sections
                .SelectMany(section => section.Groups)
                .SelectMany(group => group.Questions)
                .Where(question => question.HasValue() && questionIds.Contains(question.Id, Constants.ItemIdComparer));

        /// <summary>
        /// Type matching is delegated to the IsQuestionType extension on each question.
        /// </summary>
        public static IEnumerable<QuestionDto> GetAllQuestionsOfType(this QuestionFormDto questionForm, string questionType) =>
            questionForm.Sections
                .SelectMany(section => section.Groups)
                .SelectMany(group => group.Questions)
                .Where(question => question.IsQuestionType(questionType));

        public static IEnumerable<QuestionDto> GetFilledQuestionsOfType(this QuestionFormDto questionForm, string questionType) =>
            questionForm.Sections
                .SelectMany(section => section.Groups)
                .SelectMany(group => group.Questions)
                .Where(question => question.HasValue() && question.IsQuestionType(questionType));

        /// <summary>
        /// This overload serves OpenAPI forms. Their OpenApiQuestionDto questions derive from
        /// QuestionDto, so the same predicates apply, but password values were kept as given.
        /// </summary>
        public static IEnumerable<QuestionDto> GetFilledQuestionsOfType(this OpenApiQuestionFormDto questionForm, string questionType) =>
            questionForm.Sections
                .SelectMany(section => section.Groups)
                .SelectMany(group => group.Questions)
                .Where(question => question.HasValue() && question.IsQuestionType(questionType));

        /// <summary>
        /// answer stays null when the question is missing or when GetValueAsSelectAnswer returns
        /// null, and the result mirrors that.
        /// </summary>
        public static bool TryGetQuestionAsSelectAnswer(
            this QuestionFormDto questionForm,
            string questionId,
            [NotNullWhen(true)] out SelectQuestionAnswer? answer)
        {
            answer = null;

            if (questionForm.TryGetQuestion(questionId, out var question))
            {
                answer = question.GetValueAsSelectAnswer();
            }

            return answer is not null;
        }

        /// <summary>
        /// This works like TryGetQuestionAsSelectAnswer but parses the value through
        /// GetValueAsChildrenQuestionAnswer.
        /// </summary>
        public static bool TryGetQuestionAsChildrenQuestionAnswer(
            this QuestionFormDto questionForm,
            string questionId,
            [NotNullWhen(true)] out ChildrenQuestionAnswer? answer)
        {
            answer = null;

            if (questionForm.TryGetQuestion(questionId, out var question))
            {
                answer = question.GetValueAsChildrenQuestionAnswer();
            }

            return answer is not null;
        }

        /// <summary>
        /// Pruning runs bottom-up. First it drops questions whose Value is null, empty or
        /// whitespace. Then it drops groups left with no questions, and then sections left with no
        /// groups. Because of this order, a group emptied by the first step is removed in the same
        /// call. For example, a section whose only group holds one question with " " disappears
        /// entirely.
        /// </summary>
        public static void RemoveBlankSectionsGroupsAndQuestions(this QuestionFormDto questionForm)
        {
            foreach (var section in questionForm.Sections)
            {
                foreach (var group in section.Groups)
                {
                    group.Questions = [.. group.Questions.Where(question =>
                        !string.IsNullOrWhiteSpace(question.Value))];
                }

                section.Groups = [.. section.Groups.Where(group => group.Questions.Count != 0)];
            }

            // Each level gets a new list, so other references to the old lists keep their former
            // contents.
            questionForm.Sections = [.. questionForm.Sections.Where(section => section.Groups.Count != 0)];
        }

        /// <summary>
        /// Contains uses reference equality, since QuestionDto doesn't override Equals. Only the
        /// very instances held by the form are removed, and copies with equal ids stay. Groups left
        /// empty are kept.
        /// </summary>
        public static void RemoveQuestions(this QuestionFormDto questionForm, params QuestionDto[] questions)
        {
            foreach (var section in questionForm.Sections)
            {
                foreach (var group in section.Groups)
                {
                    group.Questions.RemoveAll(question => questions.Contains(question));
                }
            }
        }

        /// <summary>
        /// Keeps only sections whose Visibility is SectionVisibility.All. It changes and returns
        /// the same instance so calls can be chained.
        /// </summary>
        public static QuestionFormPublicDto RemoveNonPublicSections(this QuestionFormPublicDto dto)
        {
            dto.Sections = [.. dto.Sections.Where(section => section.Visibility == SectionVisibility.All)];
            return dto;
        }

        /// <summary>
        /// Applies the same visibility filter to previews, again in place.
        /// </summary>
        public static QuestionFormPreviewDto RemoveNonPublicSections(this QuestionFormPreviewDto dto)
        {
            dto.Sections = [.. dto.Sections.Where(section => section.Visibility == SectionVisibility.All)];
            return dto;
        }

        /// <summary>
        /// Picks the first section holding a group with the id and then finds that group again
        /// inside it. The second Find can't miss, because the section was chosen for holding such a
        /// group. Only the first matching group is removed, even if ids repeat.
        /// </summary>
        public static void RemoveQuestionGroup(this QuestionFormDto questionForm, string questionGroupId)
        {
            var groupSectionToRemove = questionForm.Sections.Find(section => section.Groups
                .Find(group => group.HasId(questionGroupId)) is not null);

            if (groupSectionToRemove is not null)
            {
                var questionGroupToRemove = groupSectionToRemove.Groups
                    .Find(group => group.HasId(questionGroupId));

                groupSectionToRemove.Groups.Remove(questionGroupToRemove!);
            }
        }

        /// <summary>
        /// Picks the first group across all sections that holds a question with the id and removes
        /// only that question. The match is ordinal through HasId, and a group emptied this way
        /// remains in place.
        /// </summary>
        public static void RemoveQuestion(this QuestionFormDto questionForm, string questionId)
        {
            var groupToRemove = questionForm.Sections
                .SelectMany(section => section.Groups)
                .FirstOrDefault(group => group.Questions.Find(question => question.HasId(questionId)) is not null);

            if (groupToRemove is not null)
            {
                var questionToRemove = groupToRemove.Questions
                    .Find(question => question.HasId(questionId));

                groupToRemove.Questions.Remove(questionToRemove!);
            }
        }
    }
}
