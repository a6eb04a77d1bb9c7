/*
 * Reports one employment's outcome: an external id, an optional id and a failure flag.
 */
using System;

namespace Ralrevio.Payrolls.Modules.Persons;

public class CreatedEmploymentDto
{
    public Guid? Id { get; set; }

    public Guid ExternalId { get; set; }

    public bool ProcessingFailed { get; set; }
}
