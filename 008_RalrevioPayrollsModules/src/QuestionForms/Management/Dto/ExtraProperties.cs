/*
 * Holds attachment definitions, a flag for employee attachments that defaults to true, and an
 * employee note that starts null.
 */
namespace Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto;

public class ExtraProperties
{
    public AttachmentDefinitions AttachmentDefinitions { get; set; } = new AttachmentDefinitions();
    public bool AttachmentsAllowedForEmployee { get; set; } = true;
    public string NoteFromEmployee { get; set; } = null!;
}
