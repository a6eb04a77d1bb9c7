/*
 * Wraps a document path that is set once through the constructor and can't be changed afterward;
 * no check is made on it.
 */
namespace Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto
{
    public sealed class EmailAttachmentDto
    {
        public EmailAttachmentDto(string documentPath)
        {
            DocumentPath = documentPath;
        }

        public string DocumentPath { get; }
    }
}
