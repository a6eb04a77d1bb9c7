using System.Collections.Generic;

namespace Ralrevio.Payrolls.Modules.Persons;

/// <summary>
/// Import request; IsUpdate selects updating existing records over creating new ones.
/// </summary>
public class CreatePersonsDto
{
    public IEnumerable<NewPersonDto> Persons { get; set; } = [];

    /// <summary>
    /// Gets or sets a value indicating whether the import will create a new record or update an existing one.
    /// </summary>
    public bool IsUpdate { get; set; }
}
