namespace Ralrevio.Esw.DesktopInternal.Sdk.Services;

/// <summary>
/// Client service interacting with open banking APIs.
/// </summary>
/// <seealso cref="RalrevioClientBase" />
/// <seealso cref="Ralrevio.Esw.DesktopInternal.Sdk.Interfaces.IRalrevioOpenBankingClient" />
public class RalrevioOpenBankingClient : RalrevioClientBase, IRalrevioOpenBankingClient
{
    /// <summary>
    /// Initializes a new instance of the <see cref="RalrevioOpenBankingClient" /> class from scratch
    /// with options and a custom http message handler (i. e. <see cref="RalrevioSensitiveLoggingHandler"/>).
    /// This consructor is meant to be used in .NET Standard projects.
    /// </summary>
    /// <param name="httpMessageHandler">Custom http message handler.</param>
    /// <param name="options">Options with base url.</param>
    public RalrevioOpenBankingClient(HttpMessageHandler httpMessageHandler, RalrevioFileCloudClientOptions options)
    : base(httpMessageHandler, options, WebApplicationType.DigitalOffice)
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="RalrevioOpenBankingClient" /> class with HttpClient.
    /// This constructor is meant to be used in .NET Core projects with Dependency Injection.
    /// The Api types/execution is initialized here, because such a paradym is used in the Refit lib.
    /// </summary>
    /// <param name="httpClient">Http client used for API calls.</param>
    public RalrevioOpenBankingClient(HttpClient httpClient) : base(httpClient)
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="RalrevioOpenBankingClient"/> class with HttpMessageHandler.
    /// This constructor is meant to be used for login purposes in .NET Core projects.
    /// </summary>
    /// <param name="httpMessageHandler">Http message handler.</param>
    /// <param name="options">Options with base url.</param>
    /// <param name="webApplicationType">Type of WebApplication (Desktop or DigitalOffice).</param>
    public RalrevioOpenBankingClient(
        HttpMessageHandler httpMessageHandler,
        RalrevioFileCloudClientOptions options,
        WebApplicationType webApplicationType) : base(httpMessageHandler, options, webApplicationType)
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="RalrevioOpenBankingClient"/> class with HttpClient.
    /// This constructor is meant to be used in .NET Core projects with Dependency Injection.
    /// The Api types/execution is initialized here, because such a paradym is used in the Refit lib.
    /// </summary>
    /// <param name="httpClient">Http client used for API calls.</param>
    /// <param name="webApplicationType">Type of WebApplication application (digitalOffice or desktop).</param>
    public RalrevioOpenBankingClient(
        HttpClient httpClient,
        WebApplicationType webApplicationType) : base(httpClient, webApplicationType)
    {
    }

    /// <summary>
    /// Gets the status of the consent already provided by the user.
    /// </summary>
    /// <param name="companyId">The identifier of the company.</param>
    /// <returns>The current status of the consent provided by the user.</returns>
    public async Task<ConsentStatus> GetConsentStatusAsync(long companyId) =>
        await InvokeWithErrorHandling(async () =>
            await CreateApiService()
                .GetConsentStatusAsync((int)WebApplicationType, companyId)
                .ConfigureAwait(false));

    /// <summary>
    /// Gets the list of the bank accounts connected in the current consent.
    /// </summary>
    /// <param name="companyId">The identifier of the company.</param>
    /// <param name="retrieveBalance">True if the current balance of the account should be included.</param>
    /// <returns>A collection of existing bank accounts.</returns>
    public async Task<IEnumerable<BankAccount>> GetBankAccountsAsync(
        long companyId,
        bool retrieveBalance = false) =>
        await InvokeWithErrorHandling(async () =>
            await CreateApiService()
                .GetBankAccountsAsync((int)WebApplicationType, companyId, retrieveBalance)
                .ConfigureAwait(false));

    /// <summary>
    /// Gets a collection of bank transactions according to provided parameters.
    /// </summary>
    /// <param name="companyId">The identifier of the company.</param>
    /// <param name="iban">The bank account iban.</param>
    /// <param name="dateFrom">The filter value to retrieve transactions from the date.</param>
    /// <param name="dateTo">The filter value to retrieve transactions to the date.</param>
    /// <param name="idGreaterThan">Current value of the operation ID, from which to return the next ones.</param>
    /// <returns>A collection of transaction.</returns>
    public async Task<IEnumerable<Transaction>> GetTransactionsAsync(
        long companyId,
        string? iban = null,
        DateTime? dateFrom = null,
        DateTime? dateTo = null,
        long? idGreaterThan = null) =>
        await InvokeWithErrorHandling(async () =>
            await CreateApiService()
            .GetTransactionsAsync((int)WebApplicationType, companyId, iban, dateFrom, dateTo, idGreaterThan)
            .ConfigureAwait(false));
}
