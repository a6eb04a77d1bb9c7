using System.Collections.Generic;

namespace Ralrevio.Framework
{
    /// <summary>
    /// Presents dictionary with any value.
    /// </summary>
    public sealed class ExtraPropsDictionary: Dictionary<string, object>
    {
        #region Constructors

        /// <summary>
        /// Initializes a new instance of the
        /// System.Collections.Generic.Dictionary`2 class that is empty, has the default
        /// initial capacity, and uses the default equality comparer for the key type.
        /// </summary>
        public ExtraPropsDictionary() : base()
        {
        }

        /// <summary>
        /// Initializes a new instance of the
        /// System.Collections.Generic.Dictionary`2 class that contains elements copied
        /// from the specified System.Collections.Generic.IDictionary`2 and uses the
        /// default equality comparer for the key type.
        /// </summary>
        /// <param name="dictionary">The System.Collections.Generic.IDictionary`2 whose elements are copied to the new System.Collections.Generic.Dictionary{string, object}.</param>
        public ExtraPropsDictionary(IDictionary<string, object> dictionary):  base(dictionary)
        {
        }
        #endregion
    }
}
