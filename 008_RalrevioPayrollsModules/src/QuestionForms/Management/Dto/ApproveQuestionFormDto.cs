namespace Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto
{
    /// <summary>
    /// DTO k schváleniu formulára otázok.
    /// </summary>
    public sealed class ApproveQuestionFormDto
    {
        /// <summary>
        /// Schválenie - <c>true</c> alebo <c>false</c>.
        /// </summary>
        public bool Approve { get; set; }

        /// <summary>
        /// Nástup do zamestnania.
        /// </summary>
        /// <remarks>
        /// <para>
        /// <c>OPTIONAL</c> - hodnota v tvare <c>YYYY-MM-DD</c>.
        /// </para>
        /// </remarks>
        public System.DateOnly? StartOfEmployment { get; set; }
    }
}
