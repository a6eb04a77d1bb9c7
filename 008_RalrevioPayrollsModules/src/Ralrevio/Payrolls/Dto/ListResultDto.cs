namespace Ralrevio.Payrolls.Dto;

/// <summary>
/// A DTO for returning a list of items from service.
/// </summary>
/// <typeparam name="TItem">Item type.</typeparam>
public sealed class ListResultDto<TItem>
{
    /// <summary>
    /// Items.
    /// </summary>
    public IEnumerable<TItem> Value { get; set; } = Enumerable.Empty<TItem>();

    /// <summary>
    /// Creates instance of ListResultDto.
    /// </summary>
    public ListResultDto()
    {
    }

    /// <summary>
    /// Creates instance of ListResultDto.
    /// </summary>
    /// <param name="items">Items.</param>
    public ListResultDto(IEnumerable<TItem> items)
    {
        // The sequence is stored as given, so a null argument leaves Value null and overrides the
        // empty default, and a lazy query is not run until Value is enumerated.
        Value = items;
    }
}
