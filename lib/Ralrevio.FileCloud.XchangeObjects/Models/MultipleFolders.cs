namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Folders to create at once in a target folder (the root folder when ParentId is not set),
/// each given by a path whose separator is '/'; MetaData is set on the folder each path names.
/// </summary>
public class MultipleFolders
{
    public Guid? ParentId { get; set; }

    public IEnumerable<string> Paths { get; set; }

    public object MetaData { get; set; }
}
