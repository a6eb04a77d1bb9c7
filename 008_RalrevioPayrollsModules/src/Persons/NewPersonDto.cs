namespace Ralrevio.Payrolls.Modules.Persons;

/// <summary>
/// A person to import (see CreatePersonsDto and BulkPersonsDto).
/// </summary>
public class NewPersonDto
{
}
