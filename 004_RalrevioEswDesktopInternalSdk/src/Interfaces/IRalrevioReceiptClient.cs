using Ralrevio.Esw.DesktopInternal.Sdk.Models;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.Export;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.ExportEntities;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;

/// <summary>
/// Export of receipts; the result is nullable, so callers must handle null.
/// </summary>
public interface IRalrevioReceiptClient
{
    /// <summary>
    /// CRUD operation, really. Somebody wants to get Receipts, give him receipts.
    /// </summary>
    /// <param name="lastModifiedTimeStamp">ModifiedAt date to filter from</param>
    /// <returns></returns>
    Task<ExportResult<IEnumerable<Receipt>>?> GetReceiptsAsync(long companyId, DateTimeOffset? lastModifiedTimeStamp, DateTime? dateFrom, DateTime? dateTo);
}
