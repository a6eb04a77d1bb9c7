using Ralrevio.Esw.DesktopInternal.Sdk.Models;
namespace Ralrevio.Esw.DesktopInternal.Sdk.Services;

/// <summary>
/// Client service interacting with user API.
/// </summary>
/// <seealso cref="RalrevioClientBase" />
/// <seealso cref="Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IRalrevioUserClient" />
public class RalrevioUserClient : RalrevioClientBase, IRalrevioUserClient
{
    /// <summary>
    /// Initializes a new instance of the <see cref="RalrevioUserClient" /> class from scratch
    /// with options and a custom http message handler (i. e. <see cref="RalrevioSensitiveLoggingHandler"/>).
    /// This consructor is meant to be used in .NET Standard projects.
    /// </summary>
    /// <param name="httpMessageHandler">Custom http message handler.</param>
    /// <param name="options">Options with base url.</param>
    public RalrevioUserClient(HttpMessageHandler httpMessageHandler, RalrevioFileCloudClientOptions options)
        : base(httpMessageHandler, options, WebApplicationType.DigitalOffice)
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="RalrevioUserClient" /> class with HttpMessageHandler.
    /// This constructor is meant to be used for login purposes in .NET Core projects.
    /// </summary>
    /// <param name="httpMessageHandler">Http message handler.</param>
    /// <param name="options">Options with base url.</param>
    /// <param name="webApplicationType">Type of WebApplication (Desktop or DigitalOffice).</param>
    public RalrevioUserClient(
        HttpMessageHandler httpMessageHandler,
        RalrevioFileCloudClientOptions options,
        WebApplicationType webApplicationType) : base(httpMessageHandler, options, webApplicationType)
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="RalrevioUserClient" /> class with HttpClient.
    /// This constructor is meant to be used in .NET Core projects with Dependency Injection.
    /// The Api types/execution is initialized here, because such a paradym is used in the Refit lib.
    /// </summary>
    /// <param name="httpClient">Http client used for API calls.</param>
    public RalrevioUserClient(HttpClient httpClient) : base(httpClient)
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="RalrevioUserClient" /> class with HttpClient.
    /// This constructor is meant to be used for login purposes in .NET Core projects.
    /// </summary>
    /// <param name="httpClient">Http client used for API calls.</param>
    /// <param name="webApplicationType">Web application type DigitalOffice or Desktop.</param>
    public RalrevioUserClient(HttpClient httpClient, WebApplicationType webApplicationType)
        : base(httpClient, webApplicationType)
    {
    }

    /// <summary>
    /// Returns informaiton about user.
    /// </summary>
    /// <returns>
    /// Information about user.
    /// </returns>
    public async Task<User> GetCurrentUserInfo()
        => await InvokeWithErrorHandling<User>(async () =>
            await CreateApiService().GetCurrentUserInfo((int)WebApplicationType)
                .ConfigureAwait(false));

    /// <summary>
    /// Deletes current user.
    /// </summary>
    /// <returns>Task without results.</returns>
    public async Task DeleteCurrentUser()
        => await InvokeWithErrorHandling(async () =>
            await CreateApiService().DeleteCurrentUser((int)WebApplicationType).ConfigureAwait(false));
}
