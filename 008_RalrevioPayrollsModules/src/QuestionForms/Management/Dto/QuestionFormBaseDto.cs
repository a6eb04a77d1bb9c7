using System.Collections.Generic;

namespace Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto
{
    /// <summary>
    /// A question form: its sections in display order.
    /// </summary>
    public abstract class QuestionFormBaseDto<TSection>
    {
        public List<TSection> Sections { get; set; } = [];
    }

    /// <summary>
    /// A section of a question form: its groups and who may see it.
    /// </summary>
    public abstract class SectionBaseDto<TGroup>
    {
        public List<TGroup> Groups { get; set; } = [];

        public SectionVisibility Visibility { get; set; }
    }

    /// <summary>
    /// A group of questions, identified by Id.
    /// </summary>
    public abstract class QuestionGroupBaseDto<TQuestion>
    {
        public string Id { get; set; } = string.Empty;

        public List<TQuestion> Questions { get; set; } = [];
    }
}
