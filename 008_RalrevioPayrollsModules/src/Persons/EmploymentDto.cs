using System;

namespace Ralrevio.Payrolls.Modules.Persons
{
    public class EmploymentDto
    {
        public Guid ExternalId { get; set; } = Guid.Empty;

        /// <summary>
        /// Starts as NotSet, so it must be set before use.
        /// </summary>
        public EmploymentTypeCode EmploymentType { get; set; }

        public DateOnly? StartDate { get; set; }

        public DateOnly? EndDate { get; set; }
    }
}
