using Ralrevio.FileCloud.XchangeObjects.Enums;

namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Request to move and/or rename a folder: Path is the destination parent path, Name the new name.
/// </summary>
public class MoveRenameFolder
{
    public MoveRenameFolder(UpdateMetaDataMode updateMetaDataMode)
    {
        UpdateMetaDataMode = (int)updateMetaDataMode;
    }

    public string Name { get; set; }

    public string Path { get; set; }

    public bool CreateIfNotExist { get; set; }

    public int UpdateMetaDataMode { get; set; }

    public object MetaData { get; set; }
}
