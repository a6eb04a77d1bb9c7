namespace Ralrevio.Esw.Contracts.PropertiesChange;

/// <summary>
/// Service bus message telling that properties of an entity changed.
/// </summary>
public interface IPropertiesChangeMessage
{
    /// <summary>
    /// Company the entity belongs to.
    /// </summary>
    long CompanyId { get; set; }

    /// <summary>
    /// Whether the changed entity is a copy of another one.
    /// </summary>
    bool IsCopy { get; set; }
}
