namespace Ralrevio.FileCloud.XchangeObjects.Enums;

/// <summary>
/// Upload status of a document. Zero (the default) means the content has not been uploaded yet.
/// </summary>
public enum StatusType
{
    /// <summary>
    /// The content has been uploaded to the storage.
    /// </summary>
    Completed = 1
}
