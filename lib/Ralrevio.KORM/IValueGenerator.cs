namespace Ralrevio.KORM;

/// <summary>
/// Generates the value of a column when a record is written.
/// </summary>
public interface IValueGenerator
{
    /// <summary>
    /// Returns the generated value.
    /// </summary>
    object GetValue();
}
