namespace Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto
{
    /// <summary>
    /// Definícia prílohy k dotazníku.
    /// </summary>
    public class AttachmentDefinition
    {
        /// <summary>
        /// Názov súboru.
        /// </summary>
        public string Name { get; set; } = string.Empty;
    }
}
