namespace Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto
{
    /// <summary>
    /// Definícia príloh k dotazníku.
    /// </summary>
    public class AttachmentDefinitions
    {
        /// <summary>
        /// Definícia príloh k dotazníku.
        /// </summary>
        public List<AttachmentDefinition> Items { get; set; } = new List<AttachmentDefinition>();
    }
}
