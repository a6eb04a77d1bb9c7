using Ralrevio.Esw.DesktopInternal.Sdk.Models;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.Export;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;

/// <summary>
/// Export of issued invoices; the result is nullable, so callers must handle null.
/// </summary>
public interface IRalrevioInvoiceClient
{
    /// <summary>
    /// CRUD operation, really. Somebody wants to get Invoices, give him invoices.
    /// </summary>
    /// <param name="lastModifiedTimeStamp">ModifiedAt date to filter from</param>
    /// <returns></returns>
    Task<ExportResult<IEnumerable<Invoice>>?> GetInvoicesAsync(long companyId, DateTimeOffset? lastModifiedTimeStamp, DateTime? dateFrom, DateTime? dateTo);
}
