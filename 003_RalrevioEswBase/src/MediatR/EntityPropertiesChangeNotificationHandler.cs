using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using Ralrevio.Esw.Base.Application.Services;
using Ralrevio.Esw.Base.PropertiesChange;
using Ralrevio.Utils;
using MediatR;

namespace Ralrevio.Esw.Base.MediatR
{
    /// <summary>
    /// <para xml:lang="sk">
    /// Spracuvanie notifikácií o zmene vlastností entity.
    /// </para>
    /// <para xml:lang="en">
    /// Entity properties change notification handler.
    /// </para>
    /// </summary>
    public class EntityPropertiesChangeNotificationHandler : INotificationHandler<EntityPropertiesChangeNotification>
    {
        /// <summary>
        /// Publishes the notification to the bus only when a mapped property is among the changed
        /// columns.
        /// </summary>
        private readonly IEntityPropertiesChangedServiceBusPublisher _notificationService;
        private readonly ServiceBusMessagesMapper _serviceBusMessagesMapper;

        /// <summary>
        /// <para xml:lang="sk">
        /// Konštruktor.
        /// </para>
        /// <para xml:lang="en">
        /// Constructor.
        /// </para>
        /// </summary>
        /// <param name="notificationService">
        /// <para xml:lang="sk">
        /// Objekt na publikovanie notifikácií o zmenách vybraných vlastností entít.
        /// </para>
        /// <para xml:lang="en">
        /// Specific entity properties changed service bus publisher.
        /// </para>
        /// </param>
        /// <param name="serviceBusMessagesMapper">
        /// <para xml:lang="sk">
        /// Mapovanie pre ServiceBus správy.
        /// </para>
        /// <para xml:lang="en">
        /// Service bus messages mapper.
        /// </para>
        /// </param>
        public EntityPropertiesChangeNotificationHandler(
            IEntityPropertiesChangedServiceBusPublisher notificationService, ServiceBusMessagesMapper serviceBusMessagesMapper)
        {
            _notificationService = Check.NotNull(notificationService, nameof(notificationService));
            _serviceBusMessagesMapper = Check.NotNull(serviceBusMessagesMapper, nameof(serviceBusMessagesMapper));
        }

        /// <inheritdoc />
        public async Task Handle(
            EntityPropertiesChangeNotification notification, CancellationToken cancellationToken)
        {
            // Skips publishing when none of the changed columns is a property the mapper knows for
            // this element type, so unrelated edits produce no bus message.
            if (PropertiesHasChanged(notification.ChangedObject))
            {
                await _notificationService
                    .SendElementPropertiesChangesMessageAsync(notification).ConfigureAwait(false);
            }
        }

        /// <summary>
        /// Compares by property name: the mapper's property names for the runtime element type
        /// against the element's changed column names. An empty column list never matches, so
        /// nothing is sent.
        /// </summary>
        private bool PropertiesHasChanged(IReplacingElement changedObject) =>
            _serviceBusMessagesMapper.GetProperties(changedObject.Element.GetType())
                .Any(p => changedObject.Columns.Contains(p));
    }
}
