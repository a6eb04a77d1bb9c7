using Ralrevio.Licenses.Types;
using Ralrevio.Utils;
using System;
using System.Text.Json;

namespace Ralrevio.Esw.Base.Domain
{
    /// <summary>
    /// ESW License
    /// </summary>
    public class ESWLicense
    {
        /// <summary>
        /// CompanyId
        /// </summary>
        public long CompanyId { get; set; }

        /// <summary>
        /// Application type
        /// </summary>
        public Product ApplicationType { get; set; }

        /// <summary>
        /// Days valid
        /// </summary>
        public int DaysValid
        {
            // Counts today as a valid day. If ValidUntil is today, the result is 1. If it was
            // yesterday, the result is 0.
            get => (ValidUntil - DateTimeProvider.Now.Date).Days + 1;
            // The inverse of the getter: setting 1 makes the license valid until today's date.
            set => ValidUntil = DateTimeProvider.Now.Date.AddDays(value - 1);
        }

        /// <summary>
        /// Customer Number
        /// </summary>
        public string CustomerNumber { get; set; }

        /// <summary>
        /// Valid until
        /// </summary>
        public DateTime ValidUntil { get; set; }

        /// <summary>
        /// Additional info
        /// </summary>
        public string Content { get; set; }

        /// <summary>
        /// Deserialize content
        /// </summary>
        public TResult GetContent<TResult>() where TResult : new()
        {
            // A null or empty Content gives a new default object instead of a deserialization
            // error.
            if (string.IsNullOrEmpty(Content))
            {
                return new TResult();
            }
            else
            {
                return JsonSerializer.Deserialize<TResult>(Content);
            }
        }
    }
}
