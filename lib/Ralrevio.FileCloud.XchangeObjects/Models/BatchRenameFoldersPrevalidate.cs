namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Pre-validation of a batch rename of folders (see <see cref="BatchRenameFolders"/>).
/// </summary>
public class BatchRenameFoldersPrevalidate
{
    public IEnumerable<RenamedItem> RenamedItems { get; set; }

    /// <summary>
    /// Folder to rename, by its current name.
    /// </summary>
    public class RenamedItem
    {
        public string CurrentName { get; set; }

        public string RenameTo { get; set; }
    }

    /// <summary>
    /// Response of the pre-validation.
    /// </summary>
    public class BatchRenameFoldersPrevalidateResponse
    {
        public IEnumerable<RenamedItemResponse> RenamedItems { get; set; }
    }

    /// <summary>
    /// Folder found for a renamed item, with the token that the batch rename must send back.
    /// </summary>
    public class RenamedItemResponse
    {
        public Guid Id { get; set; }

        public string RenameTo { get; set; }

        public string Token { get; set; }
    }
}
