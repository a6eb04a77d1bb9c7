namespace Ralrevio.FileCloud.XchangeObjects.Enums;

/// <summary>
/// How sent metadata is applied; NoUpdate leaves the stored metadata untouched.
/// </summary>
public enum UpdateMetaDataMode
{
    NoUpdate = 0,
    Merge = 1,
    Replace = 2
}
