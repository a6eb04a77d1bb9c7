/*
 * Runs registered service upgrades in ascending number order and records progress in table
 * storage. The last completed number is read from a stored setting, and only definitions with
 * higher numbers run. After each success its number is saved, so a later run resumes after it. The
 * first failure stops the run, and results for every attempted upgrade are returned.
 */
using Ralrevio.Esw.Base.Services;
using Ralrevio.Utils;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.Json.Serialization;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.Services
{
    /// <summary>
    /// Spustenie upgradov.
    /// </summary>
    public class ServiceUpgradeService
    {
        private readonly IAzureTableStorageService _tableStorage;
        private readonly IServiceUpgradeBuilder _upgradeBuilder;
        private const string UpgradeNumberSettingName = "LastServiceUpgradeNumber";
        /// <summary>
        /// Cleared at the start of each UpgradeAsync call; the returned value is this same list.
        /// </summary>
        private readonly IList<ServiceUpgradeResultMessage> _upgradeResults = new List<ServiceUpgradeResultMessage>();

        /// <summary>
        /// Kontruktor.
        /// </summary>
        /// <param name="upgradeBuilder">Builder pre ServiceUpgrade service.</param>
        /// <param name="tableStorage">Serive pre pracu s tabulkovym uloziskom.</param>
        public ServiceUpgradeService(IServiceUpgradeBuilder upgradeBuilder, IAzureTableStorageService tableStorage)
        {
            _tableStorage = Check.NotNull(tableStorage, nameof(tableStorage));
            _upgradeBuilder = Check.NotNull(upgradeBuilder, nameof(upgradeBuilder));
        }

        /// <summary>
        /// Spustí upgrady.
        /// </summary>
        public async Task<IEnumerable<ServiceUpgradeResultMessage>> UpgradeAsync()
        {
            var lastUpgradeNumber = await GetLastUpgradeNumber();

            ClearResults();
            foreach (var upgrade in GetSortedUpgradesToRun(lastUpgradeNumber))
            {
                // The result is added before the upgrade runs, so a failure still appears in the
                // returned list.
                var result = AddResult(upgrade);
                try
                {
                    // The lazy instance is resolved inside the try, so a failure to create the
                    // upgrade is reported like a failed upgrade.
                    var instance = upgrade.Instance.Value;
                    result.Name = instance.GetType().Name;
                    await instance.UpgradeAsync();
                    // The number is saved only after the upgrade completes, so a failed upgrade
                    // runs again next time.
                    await SaveLastUpgradeNumber(upgrade.Number);
                    result.Result = ServiceUpgradeResult.Success;
                }
                catch (Exception ex)
                {
                    result.Result = ServiceUpgradeResult.Fail;
                    result.Exception = ex.Message;
                    // Returning here skips all later upgrades; their numbers stay above the saved
                    // one, so they run on the next call.
                    return _upgradeResults;
                }
            }

            return _upgradeResults;
        }

        private ServiceUpgradeResultMessage AddResult(IServiceUpgradeBuilder.ServiceUpgradeDef upgrade)
        {
            var result = new ServiceUpgradeResultMessage()
            {
                Number = upgrade.Number,
            };
            _upgradeResults.Add(result);

            return result;
        }

        private void ClearResults() => _upgradeResults.Clear();

        private IEnumerable<IServiceUpgradeBuilder.ServiceUpgradeDef> GetSortedUpgradesToRun(long lastUpgradeNumber)
        {
            // With saved number 3 and definitions 5, 2 and 4, the run order is 4 then 5, and 2 is
            // skipped.
            return _upgradeBuilder
                .GetServiceUpgrades()
                .Where(u => u.Number > lastUpgradeNumber)
                .OrderBy(u => u.Number);
        }

        private async Task<long> GetLastUpgradeNumber() => await _tableStorage.GetValueAsync<long>(UpgradeNumberSettingName);

        private async Task SaveLastUpgradeNumber(long upgradeNumber)
            => await _tableStorage.SaveValueAsync(UpgradeNumberSettingName, upgradeNumber);

        public class ServiceUpgradeResultMessage
        {
            public long Number { get; set; }

            public string Name { get; set; }

            [JsonConverter(typeof(JsonStringEnumConverter))]
            public ServiceUpgradeResult Result { get; set; }

            public string Exception { get; set; }
        }

        public enum ServiceUpgradeResult
        {
            Success,
            Fail
        }
    }
}
