/*
 * Holds one person id and a list of person ids for merging.
 */
using System;
using System.Collections.Generic;

namespace Ralrevio.Payrolls.Modules.Persons;

public class MergePersonsDto
{
    public Guid Id { get; set; }

    public List<Guid> PersonsForMerge { get; set; } = [];
}
