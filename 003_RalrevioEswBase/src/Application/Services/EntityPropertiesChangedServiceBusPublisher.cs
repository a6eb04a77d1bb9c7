/*
 * Turns an entity-properties-changed notification into a service bus message and publishes it. The
 * changed element's runtime type selects the message type through ServiceBusMessagesMapper.
 * AutoMapper then maps the replacing element to that type. The message is stamped with the active
 * user's company and the notification's copy flag before publishing.
 */
using AutoMapper;
using Ralrevio.Esw.Base.Mapping;
using Ralrevio.Esw.Base.MediatR;
using Ralrevio.Esw.Base.PropertiesChange;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Esw.Contracts.PropertiesChange;
using Ralrevio.Utils;
using MassTransit;
using System.Threading.Tasks;
using System.Threading;

namespace Ralrevio.Esw.Base.Application.Services
{
    /// <summary>
    /// Implementation of <see cref="IEntityPropertiesChangedServiceBusPublisher"/> interface.
    /// </summary>
    public class EntityPropertiesChangedServiceBusPublisher : IEntityPropertiesChangedServiceBusPublisher
    {
        private readonly IMapper _mapper;
        private readonly IBusControl _bus;

        private readonly IActiveUserInfoService _userInfo;
        private readonly ServiceBusMessagesMapper _serviceBusMessagesMapper;

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="bus"><see cref="IBusControl"/> .</param>
        /// <param name="userInfo"><see cref="IActiveUserInfoService"/> .</param>
        /// <param name="mapper"><see cref="IMapper"/> .</param>
        /// <param name="serviceBusMessagesMapper"><see cref="ServiceBusMessagesMapper"/> .</param>
        public EntityPropertiesChangedServiceBusPublisher(IBusControl bus, IActiveUserInfoService userInfo, IMapper mapper, ServiceBusMessagesMapper serviceBusMessagesMapper)
        {
            _bus = Check.NotNull(bus, nameof(bus));
            _mapper = Check.NotNull(mapper, nameof(mapper));
            _userInfo = Check.NotNull(userInfo, nameof(userInfo));
            _serviceBusMessagesMapper = Check.NotNull(serviceBusMessagesMapper, nameof(serviceBusMessagesMapper));
        }

        /// <inheritdoc />
        public async Task SendElementPropertiesChangesMessageAsync(EntityPropertiesChangeNotification notification)
        {
            IReplacingElement replacingElement = notification.ChangedObject;
            // The lookup uses the element's runtime type, so a registration must exist for that
            // concrete class, or GetMappedType throws.
            var type = replacingElement.Element.GetType();
            var mappedType = _serviceBusMessagesMapper.GetMappedType(type);
            // The source type is the wrapper's own type, such as a closed ReplacingElement<T>. The
            // destination is the registered message type.
            var message = _mapper.Map(replacingElement, replacingElement.GetType(), mappedType) as IPropertiesChangeMessage;
            message.CompanyId = _userInfo.CompanyId;
            message.IsCopy = notification.IsCopy;
            // Passing mappedType makes the bus publish under the concrete message type rather than
            // the IPropertiesChangeMessage interface.
            await _bus.Publish(message, mappedType, CancellationToken.None).ConfigureAwait(false);
        }
    }
}
