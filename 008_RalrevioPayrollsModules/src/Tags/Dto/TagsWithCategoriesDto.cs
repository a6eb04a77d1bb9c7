namespace Ralrevio.Payrolls.Modules.Tags.Dto;

/// <summary>
/// DTO obashujúci zoznam tagov a ich kategórii.
/// </summary>
public class TagsWithCategoriesDto
{
    /// <summary>
    /// Zoznam tagov.
    /// </summary>
    public IEnumerable<Tags.Entities.Tag> Tags { get; set; } = new List<Tags.Entities.Tag>();

    /// <summary>
    /// Zoznam kategórii tagov.
    /// </summary>
    public IEnumerable<Tags.Entities.TagCategory> Categories { get; set; } = new List<Tags.Entities.TagCategory>();
}
