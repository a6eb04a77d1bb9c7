namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Model for the request to move document.
/// </summary>
public class MoveDocument
{
    /// <summary>
    /// The mode is required at construction because the property is read-only. There is no
    /// parameterless constructor, so every move request states its metadata mode explicitly.
    /// </summary>
    public MoveDocument(UpdateMetaDataMode updateMetaDataMode)
    {
        // The mode is stored as an integer so the request body serializes it as a number, not as
        // the enum name.
        UpdateMetaDataMode = (int)updateMetaDataMode;
    }

    /// <summary>
    /// Gets or sets the destination folder unique identifier.
    /// </summary>
    /// <value>
    /// The unique identifier.
    /// </value>
    public Guid DestinationFolderId { get; set; }

    /// <summary>
    /// Gets or sets a value indicating whether the request is recursive.
    /// </summary>
    /// <remarks>
    /// If value is <c>false</c> and the item is folder - then
    /// move operation affects only the folder and not the items.
    /// </remarks>
    /// <value>
    ///   if <c>true</c> then operation is recursive; otherwise, <c>false</c>.
    /// </value>
    public bool Recursive { get; set; }

    /// <summary>
    /// Gets UpdateMetadata mode.
    /// </summary>
    /// <remarks>
    /// Possible enums: Replace = 1, Update = 2.
    /// </remarks>
    /// <value>
    /// The UpdateMetadata mode.
    /// </value>
    public int UpdateMetaDataMode { get; }

    /// <summary>
    /// Gets or sets the metadata.
    /// </summary>
    /// <value>
    /// The metadata.
    /// </value>
    public object MetaData { get; set; }
}
