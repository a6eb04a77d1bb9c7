namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Data for the worker that compresses a folder into a ZIP archive: the archive's name and the
/// folder it is stored in (the compressed folder's parent when not set).
/// </summary>
public class FolderCompressorData
{
    public string ZipFileName { get; set; }

    public Guid? TargetFolderId { get; set; }
}
