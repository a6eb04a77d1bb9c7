/*
 * Holds one recipient string, a subject, a text and attachment ids. FileAttachments pairs file
 * names with open streams and is left out of JSON serialization.
 */
using System.Collections.Generic;
using System.IO;
using System.Text.Json.Serialization;

namespace Ralrevio.Payrolls.Modules.Persons;

public class EmailDto
{
    public string RecipientEmails { get; set; } = string.Empty;
    public string Subject { get; set; } = string.Empty;
    public string Text { get; set; } = string.Empty;
    public IEnumerable<string> AttachmentIds { get; set; } = [];
    [JsonIgnore()]
    public List<(string fileName, Stream file)> FileAttachments = [];
}
