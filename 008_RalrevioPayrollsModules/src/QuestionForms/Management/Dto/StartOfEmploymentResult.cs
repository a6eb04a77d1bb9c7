/*
 * Pairs an optional start-of-employment date with a flag that asks for a new value.
 */
using System;

namespace Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto
{
    public class StartOfEmploymentResult
    {
        public DateOnly? StartOfEmployment { get; set; }
        public bool AskForNewValue { get; set; }
    }
}
