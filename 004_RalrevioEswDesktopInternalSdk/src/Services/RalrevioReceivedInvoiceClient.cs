namespace Ralrevio.Esw.DesktopInternal.Sdk.Services;

/// <summary>
/// Client service interacting with received invoices API.
/// </summary>
/// <seealso cref="RalrevioClientBase" />
/// <seealso cref="Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IRalrevioReceivedInvoiceClient" />
public class RalrevioReceivedInvoiceClient : RalrevioExportClient<ReceivedInvoice>, IRalrevioReceivedInvoiceClient
{
    /// <summary>
    /// Initializes a new instance of the <see cref="RalrevioReceivedInvoiceClient" /> class from scratch
    /// with options and a custom http message handler (i. e. <see cref="RalrevioSensitiveLoggingHandler"/>).
    /// This consructor is meant to be used in .NET Standard projects.
    /// </summary>
    /// <param name="httpMessageHandler">Custom http message handler.</param>
    /// <param name="options">Options with base url.</param>
    public RalrevioReceivedInvoiceClient(
        HttpMessageHandler httpMessageHandler,
        RalrevioFileCloudClientOptions options)
    : base(httpMessageHandler, options, WebApplicationType.DigitalOffice)
    {
    }

    /// <summary>
    /// Gets the received invoices.
    /// </summary>
    /// <param name="companyId">The company identifier of the receipt.</param>
    /// <param name="lastModifiedTimeStamp">The last modified time stamp.</param>
    /// <param name="dateFrom">The lower limit of delivery datetime.</param>
    /// <param name="dateTo">The upper limit of delivery datetime.</param>
    /// <returns>
    /// Task with export result containing collection of receipts.
    /// </returns>
    public async Task<ExportResult<IEnumerable<ReceivedInvoice>>> GetReceivedInvoicesAsync(
        long companyId,
        DateTimeOffset? lastModifiedTimeStamp,
        DateTime? dateFrom,
        DateTime? dateTo)
        => await GetDocumentsAsync(companyId, lastModifiedTimeStamp, dateFrom, dateTo);

    /// <summary>
    /// Calls the API Refit generated service to get received invoices.
    /// </summary>
    /// <param name="apiService">The API service.</param>
    /// <param name="companyId">The company identifier of the receipt.</param>
    /// <param name="lastModifiedTimeStamp">The last modified time stamp.</param>
    /// <param name="dateFrom">The lower limit of delivery datetime.</param>
    /// <param name="dateTo">The upper limit of delivery datetime.</param>
    /// <returns>
    /// Task with export result containing collection of receipts.
    /// </returns>
    protected override async Task<ExportResult<IEnumerable<ReceivedInvoice>>> GetDocumentsFromApiAsync(
        IApiService apiService,
        long companyId,
        DateTimeOffset? lastModifiedTimeStamp,
        DateTime? dateFrom,
        DateTime? dateTo)
        => await InvokeWithErrorHandling(async () =>
                    await apiService.GetReceivedInvoicesAsync(
                        (int)WebApplicationType,
                        companyId,
                        lastModifiedTimeStamp,
                        dateFrom,
                        dateTo).ConfigureAwait(false));
}
