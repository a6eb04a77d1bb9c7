namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Deprecated bulk rename: folder names (current name to new name) and the users whose root
/// folders are affected as well.
/// </summary>
public class BulkRenameFolders
{
    public IDictionary<string, string> FolderNames { get; set; }

    public IEnumerable<long> AffectedUsers { get; set; }
}
