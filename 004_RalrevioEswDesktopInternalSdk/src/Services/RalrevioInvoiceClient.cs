/*
 * Exports a company's invoices through the shared export client specialised for Invoice.
 * GetInvoicesAsync hands its filters to the base GetDocumentsAsync, and the override below is the
 * hook through which the base reaches the invoice endpoint. The only constructor fixes the
 * application type to DigitalOffice.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;
using Ralrevio.Esw.DesktopInternal.Sdk.Models;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.Export;
using Ralrevio.Esw.DesktopInternal.Sdk.Options;
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Threading.Tasks;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Services
{
    /// <summary>
    /// Invoice client.
    /// </summary>
    public class RalrevioInvoiceClient : RalrevioExportClient<Invoice>, IRalrevioInvoiceClient
    {
        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="httpMessageHandler">HttpMessageHandler.</param>
        /// <param name="options">Options which contain information about credentials, api url.</param>
        public RalrevioInvoiceClient(
            HttpMessageHandler httpMessageHandler,
            RalrevioFileCloudClientOptions options)
            : base(httpMessageHandler, options, WebApplicationType.DigitalOffice)
        {
        }

        /// <summary>
        /// Passes all filters through unchanged; any of the nullable filters may be null.
        /// </summary>
        public async Task<ExportResult<IEnumerable<Invoice>>> GetInvoicesAsync(long companyId, DateTimeOffset? lastModifiedTimeStamp, DateTime? dateFrom, DateTime? dateTo)
           => await GetDocumentsAsync(companyId, lastModifiedTimeStamp, dateFrom, dateTo);

        /// <summary>
        /// Uses the apiService the base passes in rather than calling CreateApiService, and wraps
        /// the invoice call in error handling.
        /// </summary>
        protected override async Task<ExportResult<IEnumerable<Invoice>>> GetDocumentsFromApiAsync(IApiService apiService, long companyId, DateTimeOffset? lastModifiedTimeStamp, DateTime? dateFrom, DateTime? dateTo)
            => await InvokeWithErrorHandling(async () => await apiService.GetInvoicesAsync((int)WebApplicationType, companyId, lastModifiedTimeStamp, dateFrom, dateTo).ConfigureAwait(false));
    }
}
