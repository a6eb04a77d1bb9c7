namespace Ralrevio.KORM.Converter;

/// <summary>
/// Converts a column value to a property value and back.
/// </summary>
public interface IConverter
{
    /// <summary>
    /// Converts the database value to the property value.
    /// </summary>
    object Convert(object value);

    /// <summary>
    /// Converts the property value to the database value.
    /// </summary>
    object ConvertBack(object value);
}
