using Ralrevio.FileCloud.XchangeObjects.Enums;

namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Batch rename of folders.
/// </summary>
public class BatchRenameFolders
{
    public IEnumerable<RenamedItem> RenamedItems { get; set; }

    /// <summary>
    /// One folder to rename, identified by its id and the token from the pre-validation.
    /// </summary>
    public class RenamedItem
    {
        public RenamedItem(UpdateMetaDataMode updateMetaDataMode)
        {
            UpdateMetaDataMode = (int)updateMetaDataMode;
        }

        public Guid Id { get; set; }

        public string RenameTo { get; set; }

        public int UpdateMetaDataMode { get; }

        public object MetaData { get; set; }

        public string Token { get; set; }
    }
}
