namespace Ralrevio.Framework.Modules;

/// <summary>
/// Result of adding new item for little describe.
/// </summary>
public class AddItemResult<TValue>
{
    /// <summary>
    /// Initializes a new instance of the <see cref="AddItemResult{TValue}"/> class.
    /// </summary>
    public AddItemResult()
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="AddItemResult{TValue}"/> class.
    /// </summary>
    /// <param name="value">Result value.</param>
    public AddItemResult(TValue value) => Value = value;

    /// <summary>
    /// Result value.
    /// </summary>
    public TValue Value { get; set; } = default!;
}

/// <summary>
/// Result of adding new item for little describe when validation is failed.
/// </summary>
/// <typeparam name="TValue">The type of the value returned by the ASP.NET API.</typeparam>
public class AddItemErrorResult<TValue> : AddItemResult<TValue>
{
    /// <summary>
    /// Result of validation.
    /// </summary>
    public IDictionary<string, string[]> Errors { get; set; } = new Dictionary<string, string[]>(StringComparer.Ordinal);

    /// <summary>
    /// Initializes a new instance of the <see cref="AddItemErrorResult{TValue}"/> class.
    /// </summary>
    public AddItemErrorResult()
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="AddItemErrorResult{TValue}"/> class.
    /// </summary>
    /// <param name="value">Mapped input DTO.</param>
    public AddItemErrorResult(TValue value)
        : base(value)
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="AddItemErrorResult{TValue}"/> class.
    /// </summary>
    /// <param name="value">Mapped input DTO.</param>
    /// <param name="errors">Result of validation.</param>
    public AddItemErrorResult(TValue value, IDictionary<string, string[]> errors)
        : base(value) => Errors = errors;
}
