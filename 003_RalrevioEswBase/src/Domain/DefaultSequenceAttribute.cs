using System;

namespace Ralrevio.Esw.Base.Domain
{
    /// <summary>
    /// Default sequence.
    /// </summary>
    [AttributeUsage(AttributeTargets.Field | AttributeTargets.Property, AllowMultiple = false)]
    public sealed class DefaultSequenceAttribute : Attribute
    {
        /// <summary>
        /// Pattern prefix.
        /// </summary>
        public string PatternPrefix { get; }
        /// <summary>
        /// Sequence code.
        /// </summary>
        public string Code { get; }

        /// <summary>
        /// Sequence name.
        /// </summary>
        public string Name { get; }

        /// <summary>
        /// Pattern suffix.
        /// </summary>
        public string PatternSuffix { get; }

        /// <summary>
        /// Default sequence.
        /// </summary>
        /// <param name="ordinalNumber">Sequence code.</param>
        /// <param name="prefix">Pattern prefix.</param>
        /// <param name="description">Sequence name.</param>
        /// <param name="format">Pattern suffix.</param>
        public DefaultSequenceAttribute(string ordinalNumber, string prefix, string description,  string format)
        {
            // The constructor takes code first, but its arguments are stored in a different order.
            // Check the argument order at each use.
            PatternPrefix = prefix;
            Code = ordinalNumber;
            Name = description;
            PatternSuffix = format;
        }
    }
}
