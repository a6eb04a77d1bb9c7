using Ralrevio.FileCloud.XchangeObjects.Enums;

namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Document to rename with its new name.
/// </summary>
public class RenameDocument
{
    public RenameDocument(UpdateMetaDataMode updateMetaDataMode)
    {
        UpdateMetaDataMode = (int)updateMetaDataMode;
    }

    public string Name { get; set; }

    public int UpdateMetaDataMode { get; }

    public object MetaData { get; set; }
}
