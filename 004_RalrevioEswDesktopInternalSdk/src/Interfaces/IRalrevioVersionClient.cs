/*
 * Async contract for company versions: reading one or all, creating one, and restoring one by id.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Models;
using System;
using System.Collections.Generic;
using System.IO;
using System.Threading.Tasks;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;

public interface IRalrevioVersionClient
{
    Task<Models.Version?> GetVersionAsync(long companyId, Guid versionId);
    Task<IEnumerable<Models.Version>?> GetAllVersionsAsync(long companyId);

    Task<Guid> CreateVersionAsync(long companyId, CreateVersion payload);

    /// <summary>
    /// The V2 pair exchanges data as streams: creation returns a Stream, and restore takes the
    /// version documents as a Stream.
    /// </summary>
    Task<Stream> CreateVersionV2Async(long companyId, CreateVersion payload);

    /// <summary>
    /// isDesktop defaults to true and desktopFolderName to null.
    /// </summary>
    Task RestoreVersionAsync(long companyId, Guid versionId, bool isDesktop = true, string? desktopFolderName = null);

    Task RestoreVersionV2Async(long companyId, Guid versionId, Stream versionDocuments);
}
