/*
 * Async contract for a company's open banking data: its consent status, its bank accounts, and the
 * transactions of one account chosen by IBAN.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Models.OpenBanking;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;

public interface IRalrevioOpenBankingClient
{
    Task<ConsentStatus> GetConsentStatusAsync(long companyId);
    /// <summary>
    /// retrieveBalance defaults to false, so callers must pass true to request balances.
    /// </summary>
    Task<IEnumerable<BankAccount>> GetBankAccountsAsync(long companyId, bool retrieveBalance = false);
    /// <summary>
    /// The date range and idGreaterThan filters are all nullable.
    /// </summary>
    Task<IEnumerable<Transaction>> GetTransactionsAsync(long companyId, string iban, DateTime? dateFrom, DateTime? dateTo, long? idGreaterThan);
}
