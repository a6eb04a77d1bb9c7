namespace EswBaseExample;

/// <summary>Texts of the example, filled per request culture from Resources/Texts*.resx.</summary>
public class ItemTexts
{
    public string ItemTitle { get; set; } = "";
    public string PriceLabel { get; set; } = "";
}
