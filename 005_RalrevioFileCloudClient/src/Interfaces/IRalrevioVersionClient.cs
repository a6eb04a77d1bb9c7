using Ralrevio.FileCloud.XchangeObjects;
using Ralrevio.FileCloud.XchangeObjects.Models;
using Version = Ralrevio.FileCloud.XchangeObjects.Models.Version;

namespace Ralrevio.FileCloud.Client.Interfaces;

/// <summary>
/// Provides the versioning functionality.
/// </summary>
public interface IRalrevioVersionClient
{
    /// <summary>
    /// Gets the version asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription id</param>
    /// <param name="versionId">Id of version</param>
    /// <returns>Version for requested id</returns>
    Task<Version> GetVersionAsync(Guid subscriptionId, Guid versionId);

    /// <summary>
    /// Gets all versions asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription id</param>
    /// <returns>Collection of all versions</returns>
    Task<IEnumerable<Version>> GetAllVersionsAsync(Guid subscriptionId);

    /// <summary>
    /// Creates a version asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription id</param>
    /// <param name="payload">Payload that contains list of id's documents and optional name</param>
    /// <returns>Id of version </returns>
    Task<Guid> CreateVersionAsync(Guid subscriptionId, CreateVersion payload);

    /// <summary>
    /// Creates a version asynchronously in a memory stream format.
    /// </summary>
    /// <param name="subscriptionId">Subscription id</param>
    /// <param name="payload">Payload that contains list of id's documents and optional name</param>
    Task<Stream> CreateVersionV2Async(Guid subscriptionId, CreateVersion payload);

    /// <summary>
    /// Restores the version asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription id</param>
    /// <param name="versionId">Id of version</param>
    /// <param name="isDesktop">Desktop properties</param>
    /// <param name="desktopFolderName">Desktop folder name</param>
    Task RestoreVersionAsync(Guid subscriptionId, Guid versionId, bool isDesktop = true, string? desktopFolderName = null);

    /// <summary>
    /// Restores the version asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription id</param>
    /// <param name="versionId">Id of version</param>
    /// <param name="versionDocuments">The document stream containing version documents</param>
    Task RestoreVersionV2Async(Guid subscriptionId, Guid versionId, Stream versionDocuments);
}
