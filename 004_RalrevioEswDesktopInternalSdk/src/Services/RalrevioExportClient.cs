/*
 * Collects a company's exported documents page by page: each page's next-page timestamp drives the
 * next request until the API reports no further page, and all pages are merged into one list.
 * Fetching a single page is left to GetDocumentsFromApiAsync, which derived classes override; the
 * base version returns a default result.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.Export;
using Ralrevio.Esw.DesktopInternal.Sdk.Options;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Services;

public class RalrevioExportClient<T> : RalrevioClientBase
{
    public RalrevioExportClient(HttpMessageHandler? httpMessageHandler, RalrevioFileCloudClientOptions options, WebApplicationType webApplicationType)
        : base(httpMessageHandler, options, webApplicationType)
    {
    }

    /// <summary>
    /// Exports all documents, page by page.
    /// </summary>
    /// <param name="lastModifiedTimeStamp">Return all documents that were changed at this time stamp or later.</param>
    /// <param name="dateFrom">Return documents from this date (document date)</param>
    /// <param name="dateTo">Return documents until (inclusive) this date (document date)</param>
    public async Task<ExportResult<IEnumerable<T>>>
        GetDocumentsAsync(long companyId, DateTimeOffset? lastModifiedTimeStamp, DateTime? dateFrom, DateTime? dateTo)
    {
        var documents = new List<T>();
        // NextPageParameters starts non-null, so a null lastModifiedTimeStamp skips the loop and
        // returns no documents with default paging values.
        var returnValue = new ExportResult<IEnumerable<T>>() { NextPageParameters = new NextPageParameters(), Value = documents };

        // One proxy serves every page request.
        var apiService = CreateApiService();
        // Example: starting at T0, page 1 reports HasNextPage with T1, then page 2 reports no
        // more; both pages' documents come back with page 2's parameters.
        while (lastModifiedTimeStamp.HasValue)
        {
            ExportResult<IEnumerable<T>> response = await GetDocumentsFromApiAsync(apiService, companyId, lastModifiedTimeStamp, dateFrom, dateTo);
            documents.AddRange(response.Value);
            if (response.NextPageParameters.HasNextPage)
            {
                lastModifiedTimeStamp = response.NextPageParameters.LastExportRelevantChangedTimeStamp;
            }
            else
            {
                returnValue.NextPageParameters = response.NextPageParameters;
                lastModifiedTimeStamp = null;
            }
        }
        return returnValue;
    }

    /// <summary>
    /// Overrides must set both Value and NextPageParameters, since the loop reads each of them
    /// without null checks.
    /// </summary>
    protected virtual Task<ExportResult<IEnumerable<T>>> GetDocumentsFromApiAsync(IApiService apiService, long companyId,
        DateTimeOffset? lastModifiedTimeStamp, DateTime? dateFrom, DateTime? dateTo)
    {
        return Task.FromResult(new ExportResult<IEnumerable<T>>());
    }
}
