using FluentValidation.Results;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Result of adding new item in module.
/// </summary>
/// <typeparam name="TItemId">Type of entity identifier.</typeparam>
public class AddItemValidationResult<TItemId> : UpdateItemValidationResult
{
    /// <summary>
    /// Initializes a new instance of the <see cref="AddItemValidationResult{TItemId}"/> class.
    /// </summary>
    public AddItemValidationResult() : base()
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="AddItemValidationResult{TItemId}"/> class.
    /// </summary>
    /// <param name="result">Validation result.</param>
    public AddItemValidationResult(ValidationResult result) : base(result)
    {
    }


    /// <summary>
    /// Initializes a new instance of the <see cref="AddItemValidationResult{TItemId}"/> class.
    /// </summary>
    /// <param name="failures">The validation failures.</param>
    public AddItemValidationResult(IEnumerable<ValidationFailure> failures) : base(failures)
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="AddItemValidationResult{TItemId}"/> class.
    /// </summary>
    /// <param name="otherResults">Other validation results.</param>
    public AddItemValidationResult(IEnumerable<ValidationResult> otherResults) : base(otherResults)
    {
    }

    /// <summary>
    /// Id of new entity.
    /// </summary>
    public TItemId Id { get; internal set; } = default!;
}
