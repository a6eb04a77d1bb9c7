namespace Ralrevio.Payrolls.Modules.Tags.Entities;

/// <summary>
/// Entita pre kategóriu tagu.
/// </summary>
public class TagCategory
{
    /// <summary>
    /// Id kategórie tagu.
    /// </summary>
    public long Id { get; set; }

    /// <summary>
    /// Názov kategórie tagu.
    /// </summary>
    public string? Name { get; set; }

    /// <summary>
    /// Poradové číslo kategórie.
    /// </summary>
    public int Order { get; set; }
}
