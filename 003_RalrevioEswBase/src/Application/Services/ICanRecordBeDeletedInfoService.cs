using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.Services
{
    /// <summary>
    /// Provides information whether record can be deleted.
    /// </summary>
    public interface ICanRecordBeDeletedInfoService
    {
        /// <summary>
        /// Retrieve information about restrictions for deleting record.
        /// </summary>
        /// <param name="recordId">Record id.</param>
        Task<bool> GetCanBeDeletedInfo(long recordId);
    }
}
