namespace Ralrevio.Esw.Contracts.PropertiesChange;

/// <summary>
/// Property of a <see cref="IPropertiesChangeMessage"/>: its new value when it changed.
/// </summary>
/// <typeparam name="T">Type of the property.</typeparam>
public class ChangingProperty<T>
{
    /// <summary>
    /// Property that did not change.
    /// </summary>
    public ChangingProperty()
    {
    }

    /// <summary>
    /// Property that changed to <paramref name="value"/>.
    /// </summary>
    public ChangingProperty(T value)
    {
        Value = value;
        IsChanged = true;
    }

    /// <summary>
    /// Whether the property changed.
    /// </summary>
    public bool IsChanged { get; set; }

    /// <summary>
    /// New value (default when the property did not change).
    /// </summary>
    public T? Value { get; set; }
}
