using Ralrevio.FileCloud.XchangeObjects.Enums;

namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Request to move a document to another folder.
/// </summary>
public class MoveDocument
{
    public MoveDocument(UpdateMetaDataMode updateMetaDataMode)
    {
        UpdateMetaDataMode = (int)updateMetaDataMode;
    }

    public Guid DestinationFolderId { get; set; }

    public bool Recursive { get; set; }

    public int UpdateMetaDataMode { get; }

    public object MetaData { get; set; }
}
