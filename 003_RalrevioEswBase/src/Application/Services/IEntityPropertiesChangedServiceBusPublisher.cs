using Ralrevio.Esw.Base.MediatR;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.Services
{
    /// <summary>
    /// Supports sending message to service bus when entity properties changed.
    /// </summary>
    public interface IEntityPropertiesChangedServiceBusPublisher
    {
        /// <summary>
        /// Sends element data change event to config system.
        /// </summary>
        Task SendElementPropertiesChangesMessageAsync(EntityPropertiesChangeNotification notification);
    }
}
