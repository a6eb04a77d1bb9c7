/*
 * Pairs a MergePersonResult value with a list of person ids, which is empty by default.
 */
using System;
using System.Collections.Generic;

namespace Ralrevio.Payrolls.Modules.Persons
{
    public class MergePersonResultDto
    {
        public MergePersonResult Result { get; set; }
        public List<Guid> MergedPersons { get; set; } = [];
    }
}
