/*
 * Carries a single document path, which is empty by default.
 */
namespace Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto
{
    public class DeleteEmailAttachmentDto
    {
        public string DocumentPath { get; set; } = string.Empty;
    }
}
