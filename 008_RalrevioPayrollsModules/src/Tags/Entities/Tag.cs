namespace Ralrevio.Payrolls.Modules.Tags.Entities;

/// <summary>
/// Entita pre tag.
/// </summary>
public class Tag
{
    /// <summary>
    /// Id tagu.
    /// </summary>
    public long Id { get; set; }

    /// <summary>
    /// Názov tagu.
    /// </summary>
    public string? Name { get; set; }

    /// <summary>
    /// Farba tagu.
    /// </summary>
    public string? Color { get; set; }

    /// <summary>
    /// Farba pozadia tagu.
    /// </summary>
    public string? BgColor { get; set; }

    /// <summary>
    /// Kód tagu.
    /// </summary>
    public string? Code { get; set; }

    /// <summary>
    /// Značka, či je tag neaktívny.
    /// </summary>
    public bool IsInactive { get; set; }

    /// <summary>
    /// Id kategórie tagu.
    /// </summary>
    public long? CategoryId { get; set; }
}
