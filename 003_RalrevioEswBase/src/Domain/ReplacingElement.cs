using Ralrevio.Esw.Base.PropertiesChange;
using Ralrevio.Utils;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Ralrevio.Esw.Base.Domain
{
    /// <summary>
    /// Helper for saving item and replacing items selected by columns. <para/>
    /// All columns are added by <see cref="Create(T)"/>. If you dont want to update all item columns use constructor and AddColumn methods.
    /// </summary>
    /// <typeparam name="T">Type of saved item.</typeparam>
    /// <example>
    /// var userLetter = new ReplacingElement&lt;UserLetter&gt;(userLetterCommand.Entity, UserLetter.GetColumns());
    /// <br/>
    /// userLetter.AddColumn("ChatThreadId");
    /// </example>
    public class ReplacingElement<T> : IReplacingElement
    {
        /// <summary>
        /// Columns keep insertion order and are not deduplicated; adding the same name twice stores
        /// it twice.
        /// </summary>
        readonly List<string> _columns = new List<string>();

        /// <summary>
        /// Initializes a new instance of the <see cref="ReplacingElement&lt;T&gt;"/> class.
        /// </summary>
        /// <param name="element">Element to insert into database.</param>
        public ReplacingElement(T element)
        {
            Element = Check.NotNull(element, nameof(element));
        }

        /// <summary>
        /// Creates replacing element with all columns.
        /// </summary>
        /// <param name="element">Element to insert into database.</param>
        public static ReplacingElement<T> Create(T element)
        {
            var replacingElement = new ReplacingElement<T>(element);
            // The column list is built by reflection once per type and reused from the cache, so
            // later calls skip reflection; it holds every public instance property name.
            var columns = ReplacingElementCache.Properties.Get(typeof(T), () => typeof(T).GetProperties(System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.Public).Select(p => p.Name).ToList());

            replacingElement.AddRangeColumns(columns);

            return replacingElement;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ReplacingElement&lt;T&gt;"/> class.
        /// </summary>
        /// <param name="element">Element to insert into database.</param>
        /// <param name="columns">Columns used for updating when replacing element.</param>
        public ReplacingElement(T element, IEnumerable<string> columns)
        {
            Element = Check.NotNull(element, nameof(element));

            // A null column list leaves the element with no columns rather than throwing.
            if (columns != null)
            {
                AddRangeColumns(columns);
            }
        }

        /// <summary>
        /// Gets element to insert into database.
        /// </summary>
        public T Element { get; }

        /// <summary>
        /// Gets columns used for replacing element.
        /// </summary>
        public IEnumerable<string> Columns => _columns;

        /// <summary>
        /// Explicit implementation exposes the element as object so callers can handle any T
        /// without knowing the type.
        /// </summary>
        object IReplacingElement.Element => Element;

        /// <summary>
        /// Adds column to replacing columns.
        /// </summary>
        /// <param name="column">Column name.</param>
        public void AddColumn(string column)
        {
            _columns.Add(column);
        }

        /// <summary>
        /// Adds range of columns to replacing columns.
        /// </summary>
        /// <param name="columns">Column names.</param>
        public void AddRangeColumns(IEnumerable<string> columns)
        {
            // Throws if columns is null, because List.AddRange rejects a null range.
            _columns.AddRange(columns);
        }

        /// <summary>
        /// Determines whether is column in columns.
        /// </summary>
        /// <param name="column">Called column.</param>
        /// <returns>True if is contains.</returns>
        public bool Contains(string column) => _columns.Contains(column);
    }
}
