using Ralrevio.Esw.DesktopInternal.Sdk.Models;
namespace Ralrevio.Esw.DesktopInternal.Sdk.Services;

/// <summary>
/// Client service interacting with subscription API.
/// </summary>
/// <seealso cref="RalrevioClientBase" />
/// <seealso cref="IRalrevioSubscriptionClient" />
public class RalrevioSubscriptionClient : RalrevioClientBase, IRalrevioSubscriptionClient
{
    /// <summary>
    /// Initializes a new instance of the <see cref="RalrevioSubscriptionClient" /> class from scratch
    /// with options and a custom http message handler (i. e. <see cref="RalrevioSensitiveLoggingHandler"/>).
    /// This consructor is meant to be used in .NET Standard projects.
    /// </summary>
    /// <param name="httpMessageHandler">Custom http message handler.</param>
    /// <param name="options">Options with base url.</param>
    public RalrevioSubscriptionClient(HttpMessageHandler httpMessageHandler, RalrevioFileCloudClientOptions options)
        : base(httpMessageHandler, options, WebApplicationType.DigitalOffice)
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="RalrevioSubscriptionClient" /> class with HttpClient.
    /// This constructor is meant to be used in .NET Core projects with Dependency Injection.
    /// The Api types/execution is initialized here, because such a paradym is used in the Refit lib.
    /// </summary>
    /// <param name="httpClient">Http client used for API calls.</param>
    public RalrevioSubscriptionClient(HttpClient httpClient) : base(httpClient, WebApplicationType.DigitalOffice)
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="RalrevioSubscriptionClient" /> class with HttpMessageHandler.
    /// This constructor is meant to be used for login purposes in .NET Core projects.
    /// </summary>
    /// <param name="httpMessageHandler">Http message handler.</param>
    /// <param name="options">Options with base url.</param>
    /// <param name="webApplicationType">Type of WebApplication (digitalOffice or desktop).</param>
    public RalrevioSubscriptionClient(
        HttpMessageHandler httpMessageHandler,
        RalrevioFileCloudClientOptions options,
        WebApplicationType webApplicationType) : base(httpMessageHandler, options, webApplicationType)
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="RalrevioSubscriptionClient" /> class with HttpClient.
    /// This constructor is meant to be used in .NET Core projects with Dependency Injection.
    /// The Api types/execution is initialized here, because such a paradym is used in the Refit lib.
    /// </summary>
    /// <param name="httpClient">Http client used for API calls.</param>
    /// <param name="webApplicationType">Type of WebApplication application (digitalOffice or desktop).</param>
    public RalrevioSubscriptionClient(
        HttpClient httpClient,
        WebApplicationType webApplicationType) : base(httpClient, webApplicationType)
    {
    }

    /// <summary>
    /// Returns Subscription.
    /// </summary>
    /// <param name="companyId">The identifier of the company.</param>
    /// <returns>
    /// Information about Subscription.
    /// </returns>
    public async Task<Subscription> GetSubcriptionAsync(long companyId)
        => await InvokeWithErrorHandling<Subscription>(async () =>
            await CreateApiService().GetSubcriptionAsync((int)WebApplicationType, companyId)
                .ConfigureAwait(false));

    /// <summary>
    /// Updates Subscription.
    /// </summary>
    /// <param name="companyId">The identifier of the company.</param>
    /// <param name="subscription">The subscripton.</param>
    /// <returns>Task with no results.</returns>
    public async Task UpdateSubcriptionAsync(long companyId, UpdateSubscription subscription)
        => await InvokeWithErrorHandling(async () =>
            await CreateApiService().UpdateSubcriptionAsync((int)WebApplicationType, companyId, subscription)
                .ConfigureAwait(false));

    /// <summary>
    /// Sets user role in specific subsription.
    /// </summary>
    /// <param name="companyId">The identifier of the company.</param>
    /// <param name="userRole">Id of user and role you want to set.</param>
    /// <returns>Task with no results.</returns>
    public async Task SetUserRoleInSubscription(long companyId, SetUserRole userRole)
        => await InvokeWithErrorHandling(async () =>
            await CreateApiService().SetUserRoleInSubscription((int)WebApplicationType, companyId, userRole)
                .ConfigureAwait(false));

    /// <summary>
    /// Returns informaiton about logged user role.
    /// </summary>
    /// <param name="companyId">The identifier of the company.</param>
    /// <returns>Information about logged user role.</returns>
    public async Task<GetRole> GetCurrentUserRole(long companyId)
        => await InvokeWithErrorHandling<GetRole>(async () =>
            await CreateApiService().GetCurrentUserRole((int)WebApplicationType, companyId)
                .ConfigureAwait(false));

    /// <summary>
    /// Removes user from specific subscription.
    /// </summary>
    /// <param name="companyId">The identifier of the company.</param>
    /// <param name="userId">Id of user you want to delete.</param>
    /// <param name="contactEmail">Email link to SystemDocument.</param>
    /// <param name="contactPhone">Phone link to SystemDocument.</param>
    /// <returns>Task.</returns>
    public async Task RemoveUserFromSubscription(long companyId, long userId, string contactEmail, string contactPhone)
        => await InvokeWithErrorHandling(async () =>
            await CreateApiService().RemoveUserFromSubscription(
                (int)WebApplicationType, companyId, userId, contactEmail, contactPhone)
                    .ConfigureAwait(false));

    /// <summary>
    /// Deletes invitation.
    /// </summary>
    /// <param name="companyId">The identifier of the company.</param>
    /// <param name="email">User email.</param>
    /// <param name="contactEmail">Email link to SystemDocument.</param>
    /// <param name="contactPhone">Phone link to SystemDocument.</param>
    /// <returns>Task with invitation.</returns>
    public async Task DeleteSubscriptionInvitation(long companyId, string email, string contactEmail, string contactPhone)
        => await InvokeWithErrorHandling(async () =>
            await CreateApiService().DeleteSubscriptionInvitation(
                (int)WebApplicationType, companyId, email, contactEmail, contactPhone)
                    .ConfigureAwait(false));

    /// <summary>
    /// Returns user and role of all users in Subscription.
    /// </summary>
    /// <param name="companyId">The identifier of the company.</param>
    /// <returns>List of user users and roles.</returns>
    public async Task<IEnumerable<GetSubscriptionRole>> GetAllSubscriptionUsers(long companyId)
        => await InvokeWithErrorHandling<IEnumerable<GetSubscriptionRole>>(async () =>
            await CreateApiService().GetAllSubscriptionUsers((int)WebApplicationType, companyId)
                .ConfigureAwait(false));
}
