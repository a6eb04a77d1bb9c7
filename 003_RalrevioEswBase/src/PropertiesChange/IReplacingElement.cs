using System.Collections.Generic;

namespace Ralrevio.Esw.Base.PropertiesChange
{
    /// <summary>
    /// Interface providing information about replacing element.
    /// </summary>
    public interface IReplacingElement
    {
        /// <summary>
        /// Columns containg in replacing element.
        /// </summary>
        IEnumerable<string> Columns { get; }

        /// <summary>
        /// Replacing element.
        /// </summary>
        object Element { get; }
    }
}
