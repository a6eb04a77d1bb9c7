using FluentValidation;
using FluentValidation.Validators;
using Ralrevio.Esw.Base.Properties;
using System.Collections.Generic;
using System.Text.RegularExpressions;

namespace Ralrevio.Esw.Base.Application.Commands
{
    /// <summary>
    /// Common validation rules.
    /// </summary>
    public static class ValidationRules
    {
        /// <summary>
        /// Validates maximum length of long string.
        /// </summary>
        /// <param name="rule">Rule builder.</param>
        public static IRuleBuilderOptions<T, string> LongStringValidation<T>(this IRuleBuilder<T, string> rule)
        {
            return rule.MaximumLength(255);
        }

        /// <summary>
        /// Validates e-mail address.
        /// </summary>
        /// <param name="rule">Rule builder.</param>
        public static IRuleBuilderOptions<T, string> EmailValidation<T>(this IRuleBuilder<T, string> rule)
        {
            return rule
                .MaximumLength(255)
                .EmailAddress(EmailValidationMode.AspNetCoreCompatible)
                .Must(email => ContainsOnlyValidChars(email))
                .WithMessage(Resources.Error_InvalidCharacters);
        }

        /// <summary>
        /// Validates each e-mail address in collection.
        /// </summary>
        /// <param name="rule">Rule builder.</param>
        public static IRuleBuilderOptions<T, IEnumerable<string>> EmailsValidation<T>(this IRuleBuilder<T, IEnumerable<string>> rule)
        {
            return rule.ForEach(email => email.EmailValidation());
        }

        /// <summary>
        /// Validates required e-mail address.
        /// </summary>
        /// <param name="rule">Rule builder.</param>
        public static IRuleBuilderOptions<T, string> RequiredEmailValidation<T>(this IRuleBuilder<T, string> rule)
        {
            return rule.NotEmpty().EmailValidation();
        }

        private static bool ContainsOnlyValidChars(string text)
        {
            return string.IsNullOrEmpty(text) || Regex.IsMatch(text, "^[A-Za-z0-9_\\-\\+\\.\\'\\@]+$");
        }
    }
}
