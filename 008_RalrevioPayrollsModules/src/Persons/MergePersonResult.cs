namespace Ralrevio.Payrolls.Modules.Persons;

/// <summary>
/// Specifies the outcome of a person merge operation.
/// </summary>
public enum MergePersonResult
{
    /// <summary>
    /// The person was successfully merged into the existing record.
    /// </summary>
    Success = 1,

    /// <summary>
    /// The person was partially merged.
    /// </summary>
    PartialSuccess = 2,

    /// <summary>
    /// An error occurred while merging the person.
    /// </summary>
    Error = 3,

    /// <summary>
    /// No matching person was found to merge with.
    /// </summary>
    NotFound = 4,
}
