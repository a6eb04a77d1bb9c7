/*
 * Models a form question whose Value and QuestionType setters pass through overridable hooks. In
 * the base class, a password question keeps no text. Setting a value on a question typed as
 * password stores an empty string, and switching the type to password clears any text already
 * held. Because both paths do this, the order of assignment gives the same result.
 * OpenApiQuestionDto overrides both hooks to pass input through unchanged.
 */
using System.Diagnostics.CodeAnalysis;

namespace Ralrevio.Payrolls.Modules.QuestionForms.Management.Dto
{
    public class QuestionDto : IQuestion
    {
        private string? _value;

        public string Id { get; set; } = string.Empty;
        public string Title { get; set; } = string.Empty;
        public string? Value
        {
            get
            {
                return _value;
            }
            set
            {
                _value = ProcessValue(value);
            }
        }
        public bool Required { get; set; }
        private string _questionType = string.Empty;
        public string QuestionType
        {
            get
            {
                return _questionType;
            }
            set
            {
                _questionType = ProcessQuestionType(value);
            }
        }

        public string TargetType { get; set; } = string.Empty;
        public string Description { get; set; } = string.Empty;
        public int MaxLength { get; set; } = 0;

        /// <summary>
        /// When QuestionType matches "password" through IsQuestionType, setting Value to "secret"
        /// stores "". Setting null still stores null, so HasValue stays false either way.
        /// </summary>
        protected virtual string? ProcessValue(string? value)
        {
            if (QuestionType.IsQuestionType("password") && value != null)
            {
                value = string.Empty;
            }

            return value;
        }

        /// <summary>
        /// This writes _value directly, not Value, so ProcessValue is bypassed. It covers the case
        /// where Value was set before the type arrived, for example during deserialization.
        /// </summary>
        protected virtual string ProcessQuestionType(string questionType)
        {
            if (questionType.IsQuestionType("password") && _value != null)
            {
                _value = string.Empty;
            }

            return questionType;
        }

        /// <summary>
        /// Null and the empty string both count as no value, so a cleared password question reports
        /// false. The attribute lets callers treat Value as non-null after a true result.
        /// </summary>
        [MemberNotNullWhen(true, nameof(Value))]
        public bool HasValue() =>
            !string.IsNullOrEmpty(Value);
    }

    public class OpenApiQuestionDto : QuestionDto
    {
        protected override string? ProcessValue(string? value) => value;

        protected override string ProcessQuestionType(string questionType) => questionType;
    }
}
