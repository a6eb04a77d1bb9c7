/*
 * Reports one person's outcome: an optional id, an external id, a failure flag and its
 * employments' outcomes, which are empty by default.
 */
using System;
using System.Collections.Generic;

namespace Ralrevio.Payrolls.Modules.Persons;

public class CreatedPersonDto
{
    public IEnumerable<CreatedEmploymentDto> Employments { get; set; } = Array.Empty<CreatedEmploymentDto>();

    public Guid? Id { get; set; }

    public Guid ExternalId { get; set; }

    public bool ProcessingFailed { get; set; }
}
