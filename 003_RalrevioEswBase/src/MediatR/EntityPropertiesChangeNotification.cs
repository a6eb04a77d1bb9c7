using Ralrevio.Esw.Base.PropertiesChange;
using MediatR;

namespace Ralrevio.Esw.Base.MediatR
{
    /// <summary>
    /// <para xml:lang="sk">
    /// Notifikácia o zmene vlastností entity.
    /// </para>
    /// <para xml:lang="en">
    /// Entity properties change notification.
    /// </para>
    /// </summary>
    public class EntityPropertiesChangeNotification : INotification
    {
        /// <summary>
        /// <para xml:lang="sk">
        /// Nahrádzoy objekt entity.
        /// </para>
        /// <para xml:lang="en">
        /// Replacing entity object.
        /// </para>
        /// </summary>
        public IReplacingElement ChangedObject { get; set; }

        /// <summary>
        /// <para xml:lang="sk">
        /// Je nahradzujúci objekt kópia nahradzovaného?
        /// </para>
        /// <para xml:lang="en">
        /// Is the replacing object a copy of the replaced entity?
        /// </para>
        /// </summary>
        public bool IsCopy { get; set; }
    }
}
