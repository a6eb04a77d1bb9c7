using Ralrevio.Esw.DesktopInternal.Sdk.Models;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.Export;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;

/// <summary>
/// Export of received invoices. Callers pass lastModifiedTimeStamp to fetch only changed records,
/// with dateFrom and dateTo as an optional date range.
/// </summary>
public interface IRalrevioReceivedInvoiceClient
{
    /// <summary>
    /// CRUD operation, really. Somebody wants to get Received Invoices, give him received invoices
    /// </summary>
    /// <param name="lastModifiedTimeStamp">ModifiedAt date to filter from</param>
    /// <returns></returns>
    Task<ExportResult<IEnumerable<ReceivedInvoice>>?> GetReceivedInvoicesAsync(long companyId,
                                                                               DateTimeOffset? lastModifiedTimeStamp,
                                                                               DateTime? dateFrom,
                                                                               DateTime? dateTo);
}
