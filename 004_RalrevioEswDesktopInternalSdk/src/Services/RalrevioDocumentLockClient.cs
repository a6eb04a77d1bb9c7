/*
 * Locks and unlocks batches of three document kinds (invoices, received invoices and receipts) by
 * forwarding a company id and a status value to matching API calls. Each method passes the
 * instance's application type as an integer, DigitalOffice unless a constructor receives another,
 * and returns the untyped response body. API errors reach callers as FileCloudException.
 */
using Azure.Storage.Blobs.Models;
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;
using Ralrevio.Esw.DesktopInternal.Sdk.Models;
using Ralrevio.Esw.DesktopInternal.Sdk.Options;
using Ralrevio.Esw.DesktopInternal.Sdk.Properties;
using System.Net.Http.Json;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Services;

public class RalrevioDocumentLockClient : RalrevioClientBase, IRalrevioDocumentLockClient
{
    /// <summary>
    /// Each constructor here either fixes DigitalOffice or takes the type explicitly; none falls
    /// back to Undefined.
    /// </summary>
    public RalrevioDocumentLockClient(HttpClient httpClient) : base(httpClient, WebApplicationType.DigitalOffice)
    {
    }

    public RalrevioDocumentLockClient(HttpMessageHandler? httpMessageHandler, RalrevioFileCloudClientOptions options)
        : base(httpMessageHandler, options, WebApplicationType.DigitalOffice)
    {
    }

    public RalrevioDocumentLockClient(HttpClient httpClient, WebApplicationType webApplicationType) : base(httpClient, webApplicationType)
    {
    }

    public RalrevioDocumentLockClient(HttpMessageHandler? httpMessageHandler, RalrevioFileCloudClientOptions options, WebApplicationType webApplicationType)
        : base(httpMessageHandler, options, webApplicationType)
    {
    }

    /// <summary>
    /// The result is typed object, so Newtonsoft returns a generic JSON structure rather than a
    /// model; the other five methods share this shape.
    /// </summary>
    public async Task<object> LockTypeBatchInvoices(long companyId, BatchLockStatus batchLockStatus)
    {
        // Awaiting inside the wrapper is what lets an ApiException from this call be caught and
        // converted.
        return await InvokeWithErrorHandling(async () =>
        {
            return await CreateApiService().LockTypeBatchInvoices((int)WebApplicationType, companyId, batchLockStatus)
                .ConfigureAwait(false);
        });
    }

    /// <summary>
    /// Same request shape as LockTypeBatchInvoices, aimed at received invoices.
    /// </summary>
    public async Task<object> LockTypeBatchReceivedInvoices(long companyId, BatchLockStatus batchLockStatus)
    {
        return await InvokeWithErrorHandling(async () =>
        {
            return await CreateApiService().LockTypeBatchReceivedInvoices((int)WebApplicationType, companyId, batchLockStatus)
                .ConfigureAwait(false);
        });
    }

    public async Task<object> LockTypeBatchReceipts(long companyId, BatchLockStatus batchLockStatus)
    {
        return await InvokeWithErrorHandling(async () =>
        {
            return await CreateApiService().LockTypeBatchReceipts((int)WebApplicationType, companyId, batchLockStatus)
                .ConfigureAwait(false);
        });
    }

    /// <summary>
    /// Unlock calls take BatchUnlockStatus instead of BatchLockStatus but otherwise mirror the lock
    /// call for the same document kind.
    /// </summary>
    public async Task<object> UnlockTypeBatchInvoices(long companyId, BatchUnlockStatus batchUnlockStatus)
    {
        return await InvokeWithErrorHandling(async () =>
        {
            return await CreateApiService().UnlockTypeBatchInvoices((int)WebApplicationType, companyId,
                    batchUnlockStatus)
                .ConfigureAwait(false);
        });
    }

    public async Task<object> UnlockTypeBatchReceivedInvoices(long companyId, BatchUnlockStatus batchUnlockStatus)
    {
        return await InvokeWithErrorHandling(async () =>
        {
            return await CreateApiService().UnlockTypeBatchReceivedInvoices((int)WebApplicationType,
                    companyId, batchUnlockStatus)
                .ConfigureAwait(false);
        });
    }

    public async Task<object> UnlockTypeBatchReceipts(long companyId, BatchUnlockStatus batchUnlockStatus)
    {
        return await InvokeWithErrorHandling(async () =>
        {
            return await CreateApiService().UnlockTypeBatchReceipts((int)WebApplicationType, companyId,
                    batchUnlockStatus)
                .ConfigureAwait(false);
        });
    }
}
