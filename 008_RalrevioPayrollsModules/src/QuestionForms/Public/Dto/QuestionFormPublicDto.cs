namespace Ralrevio.Payrolls.Modules.QuestionForms.Public.Dto
{
    using Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto;

    /// <summary>
    /// DTO pre formulár otázok pre verejnú časť.
    /// </summary>
    public class QuestionFormPublicDto : QuestionFormBaseDto<SectionDto>
    {
        /// <c cref="Management.Entities.QuestionForm.Key">Verejný kód formulára</c> (kód je platný aj v rámci viacerých aplikácií).
        public string Key { get; set; } = string.Empty;

        /// Doplňujúce parametre v JSON formáte (odporúčaný formát: `{"parameter_1": "hodnota 1", "parameter_2": "hodnota 2"}`).
        public ExtraProperties ExtraProperties { get; set; } = new();
    }

    /// <summary>
    /// Rozšírenia pre <see cref="QuestionFormPublicDto"/>.
    /// </summary>
    public static class QuestionFormPublicDtoExtensions
    {
        /// <summary>
        /// Získa všetky otázky.
        /// </summary>
        /// <param name="questionForm">Formulár otázok.</param>
        public static IEnumerable<QuestionDto> GetAllQuestions(this QuestionFormPublicDto questionForm)
        {
            // Questions are flattened in section order, then group order. The result is lazy, so
            // changes to the form before enumeration are seen.
            return questionForm.Sections.SelectMany(section => section.Groups)
                .SelectMany(group => group.Questions);
        }
    }
}
