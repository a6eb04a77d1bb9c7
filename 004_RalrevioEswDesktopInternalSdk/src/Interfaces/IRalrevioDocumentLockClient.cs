/*
 * Batch lock and unlock calls for invoices, received invoices and receipts. Each one matches the
 * IApiService method of the same name without its ApplicationType header and returns an untyped
 * result.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Models;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Interfaces
{
    public interface IRalrevioDocumentLockClient
    {
        public Task<object> LockTypeBatchInvoices(long companyId, BatchLockStatus batchLockStatus);

        public Task<object> LockTypeBatchReceivedInvoices(long companyId, BatchLockStatus batchLockStatus);

        public Task<object> LockTypeBatchReceipts(long companyId, BatchLockStatus batchLockStatus);

        /// <summary>
        /// Unlock calls take BatchUnlockStatus rather than the lock payload.
        /// </summary>
        public Task<object> UnlockTypeBatchInvoices(long companyId, BatchUnlockStatus batchUnlockStatus);

        public Task<object> UnlockTypeBatchReceivedInvoices(long companyId, BatchUnlockStatus batchUnlockStatus);

        public Task<object> UnlockTypeBatchReceipts(long companyId, BatchUnlockStatus batchUnlockStatus);
    }
}
