namespace Ralrevio.Payrolls.Modules.QuestionForms.Public.Dto
{
    using Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto;
    using System.Collections.Generic;

    /// <summary>
    /// DTO pre zapísanie formulára.
    /// </summary>
    public sealed class UpdateQuestionFormPublicDto
    {
        /// <c cref="Management.Entities.QuestionForm.Key">Verejný kód formulára</c> (kód je platný aj v rámci viacerých aplikácií).
        public string Key { get; set; } = string.Empty;

        /// <summary>
        /// Dokončil používateľ vypĺňanie?
        /// </summary>
        public bool IsCompleted { get; set; }

        /// <summary>
        /// Otázky.
        /// </summary>
        public List<QuestionAnswer> Questions { get; set; } = new();

        /// <summary>
        /// Poznámka.
        /// </summary>
        public string? Note { get; set; }
    }
}
