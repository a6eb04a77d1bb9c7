using FluentValidation.Results;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Keeps results of validation during update process.
/// </summary>
public class UpdateItemValidationResult
{
    /// <summary>
    /// Initializes a new instance of the <see cref="UpdateItemValidationResult"/> class.
    /// </summary>
    public UpdateItemValidationResult()
        => Result = new ValidationResult();

    /// <summary>
    /// Initializes a new instance of the <see cref="UpdateItemValidationResult"/> class.
    /// </summary>
    /// <param name="result">Validation results.</param>
    public UpdateItemValidationResult(ValidationResult result)
        => Result = result;

    /// <summary>
    /// Initializes a new instance of the <see cref="UpdateItemValidationResult"/> class.
    /// </summary>
    /// <param name="failures">The failures.</param>
    public UpdateItemValidationResult(IEnumerable<ValidationFailure> failures)
        => Result = new ValidationResult(failures);

    /// <summary>
    /// Initializes a new instance of the <see cref="UpdateItemValidationResult"/> class.
    /// </summary>
    /// <param name="otherResults">The other results.</param>
    public UpdateItemValidationResult(IEnumerable<ValidationResult> otherResults)
        => Result = new ValidationResult(otherResults);

    /// <summary>
    /// Gets the validation result
    /// </summary>
    public ValidationResult Result { get; init; }

    /// <summary>
    /// Gets/sets the save data even if errors exists.
    /// </summary>
    public bool SaveDataOnErrors { get; set; } = false;

    /// <summary>
    /// Gets or sets the error status code. Default value is 400.
    /// </summary>
    public int ErrorStatusCode { get; set; } = StatusCodes.Status400BadRequest;

    /// <summary>
    /// Gets the validation result
    /// </summary>
    public bool IsValid => Result.IsValid;

    /// <summary>
    /// List of errors in validaton
    /// </summary>
    public List<FluentValidation.Results.ValidationFailure> Errors => Result.Errors;

    /// <summary>
    /// Returns dictionary in format for displaying [fieldName => array of errors for given field].
    /// </summary>
    /// <returns>Returns Dictionary of errors</returns>
    public IDictionary<string, string[]> ToDictionary() => Result.ToDictionary();

    /// <summary>
    /// Returns a string that represents current validation result.
    /// </summary>
    /// <returns>A string that represents current validation result.</returns>
    public override string ToString() => Result.ToString();
}
