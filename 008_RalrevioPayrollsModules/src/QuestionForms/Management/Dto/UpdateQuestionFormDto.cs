/*
 * Carries answered questions, an approve flag, an optional start-of-employment date and a nullable
 * note that starts null.
 */
using System;
using System.Collections.Generic;

namespace Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto
{
    public sealed class UpdateQuestionFormDto
    {
        public List<QuestionAnswer> Questions { get; set; } = [];

        public bool Approve { get; set; }

        public DateOnly? StartOfEmployment { get; set; }
        public string? Note { get; set; } = null!;
    }
}
