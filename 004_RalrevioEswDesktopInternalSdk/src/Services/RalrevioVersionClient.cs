using Ralrevio.Esw.DesktopInternal.Sdk.Models;
using System.Net.Http;
using Version = Ralrevio.Esw.DesktopInternal.Sdk.Models.Version;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Services;

/// <summary>
/// Client service interacting with version API.
/// </summary>
/// <seealso cref="RalrevioClientBase" />
/// <seealso cref="Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IRalrevioVersionClient" />
public class RalrevioVersionClient : RalrevioClientBase, IRalrevioVersionClient
{
    /// <summary>
    /// Initializes a new instance of the <see cref="RalrevioVersionClient" /> class from scratch
    /// with options and a custom http message handler (i. e. <see cref="RalrevioSensitiveLoggingHandler"/>).
    /// This consructor is meant to be used in .NET Standard projects.
    /// </summary>
    /// <param name="httpMessageHandler">Custom http message handler.</param>
    /// <param name="options">Options with base url.</param>
    public RalrevioVersionClient(HttpMessageHandler httpMessageHandler, RalrevioFileCloudClientOptions options)
        : base(httpMessageHandler, options, WebApplicationType.DigitalOffice)
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="RalrevioVersionClient"/> class with HttpMessageHandler.
    /// This constructor is meant to be used for login purposes in .NET Core projects.
    /// </summary>
    /// <param name="httpMessageHandler">Http message handler.</param>
    /// <param name="options">Options with base url.</param>
    /// <param name="webApplicationType">Type of WebApplication (Desktop or DigitalOffice).</param>
    public RalrevioVersionClient(
        HttpMessageHandler httpMessageHandler,
        RalrevioFileCloudClientOptions options,
        WebApplicationType webApplicationType)
        : base(httpMessageHandler, options, webApplicationType)
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="RalrevioVersionClient" /> class with HttpClient.
    /// This constructor is meant to be used in .NET Core projects with Dependency Injection.
    /// The Api types/execution is initialized here, because such a paradym is used in the Refit lib.
    /// </summary>
    /// <param name="httpClient">Http client used for API calls.</param>
    public RalrevioVersionClient(HttpClient httpClient) : base(httpClient)
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="RalrevioVersionClient"/> class with HttpClient.
    /// This constructor is meant to be used in .NET Core projects with Dependency Injection.
    /// The Api types/execution is initialized here, because such a paradym is used in the Refit lib.
    /// </summary>
    /// <param name="httpClient">Http client used for API calls.</param>
    /// <param name="webApplicationType">Type of WebApplication application (DigitalOffice or Desktop).</param>
    public RalrevioVersionClient(HttpClient httpClient, WebApplicationType webApplicationType)
        : base(httpClient, webApplicationType)
    {
    }

    /// <summary>
    /// Gets information about version.
    /// </summary>
    /// <param name="companyId">The identifier of the company.</param>
    /// <param name="versionId">Unique identifier of folder that returns all informations about itself.</param>
    /// <returns>
    /// Version.
    /// </returns>
    public async Task<Version> GetVersionAsync(long companyId, Guid versionId)
        => await InvokeWithErrorHandling<Version>(async () =>
            await CreateApiService().GetVersionAsync((int)WebApplicationType, companyId, versionId)
                .ConfigureAwait(false));

    /// <summary>
    /// Gets all versions informations.
    /// </summary>
    /// <param name="companyId">The identifier of the company.</param>
    /// <returns>IEnumerable of Versions.</returns>
    public async Task<IEnumerable<Version>> GetAllVersionsAsync(long companyId)
        => await InvokeWithErrorHandling<IEnumerable<Version>>(async () =>
            await CreateApiService().GetAllVersionsAsync((int)WebApplicationType, companyId).ConfigureAwait(false));

    /// <summary>
    /// Create version with unique version identifier.
    /// </summary>
    /// <param name="companyId">The identifier of the company.</param>
    /// <param name="payload">Document identifier, that will be create new version.</param>
    /// <returns>Guid of version that was create.</returns>
    public async Task<Guid> CreateVersionAsync(long companyId, CreateVersion payload)
        => await InvokeWithErrorHandling<Guid>(async () =>
            await CreateApiService().CreateVersionAsync((int)WebApplicationType, companyId, payload)
                .ConfigureAwait(false));

    /// <summary>
    /// Create version trough stream.
    /// </summary>
    /// <param name="companyId">The identifier of the company.</param>
    /// <param name="payload">Document identifier, that will be create new version.</param>
    /// <returns>Stream of createVersoinResponse.</returns>
    public async Task<Stream> CreateVersionV2Async(long companyId, CreateVersion payload)
        => await InvokeWithErrorHandling<Stream>(async () =>
            await CreateApiService().CreateVersionV2Async(
                (int)WebApplicationType,
                companyId,
                payload)
        .ConfigureAwait(false));

    /// <summary>
    /// Restore version.
    /// </summary>
    /// <param name="companyId">The identifier of the company.</param>
    /// <param name="versionId">Version identifier, that will be restored.</param>
    /// <param name="isDesktop">Is desktop or office server.</param>
    /// <param name="desktopFolderName">The desktop folder name.</param>
    /// <returns>Task with no results.</returns>
    public async Task RestoreVersionAsync(
        long companyId,
        Guid versionId,
        bool isDesktop = true,
        string? desktopFolderName = null)
        => await InvokeWithErrorHandling(async () =>
            await CreateApiService().RestoreVersionAsync(
                (int)WebApplicationType,
                companyId,
                versionId,
                isDesktop,
                desktopFolderName)
            .ConfigureAwait(false));

    /// <summary>
    /// Restore version trough stream.
    /// </summary>
    /// <param name="companyId">The identifier of the company.</param>
    /// <param name="versionId">Version identifier, that will be restored.</param>
    /// <param name="versionDocuments">The version documents.</param>
    /// <returns>Task with no result.</returns>
    public async Task RestoreVersionV2Async(long companyId, Guid versionId, Stream versionDocuments)
        => await InvokeWithErrorHandling(async () =>
            await CreateApiService().RestoreVersionV2Async((int)WebApplicationType, companyId, versionId, versionDocuments)
                .ConfigureAwait(false));
}
