/*
 * Publishes a message once for each configured default permission and records each one as a
 * boolean flag in table storage, so later upgrade runs skip entries already sent. UpgradeAsync
 * walks the configured permissions, builds a row key for each one, checks its flag, publishes the
 * mapped message on the bus, and then saves the flag as true.
 */
using Ralrevio.Esw.Base.Config;
using Ralrevio.Esw.Base.Domain;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Esw.Contracts.Authorization;
using Ralrevio.Utils;
using MassTransit;
using Mapster;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.Upgrades
{
    /// <summary>
    /// Default permissions service upgrade.
    /// </summary>
    /// <seealso cref="Ralrevio.Esw.Base.Domain.IServiceUpgrade" />
    public class DefaultPermissionsServiceUpgrade : IServiceUpgrade
    {
        private readonly IAzureTableStorageService _azureTable;
        private readonly DefaultPermissionsOptions _defaultPermissions;
        private readonly IBus _bus;
        private const string PermissionAddedSettingsPrefix = "PermissionAdded";

        /// <summary>
        /// Initializes a new instance of the <see cref="DefaultPermissionsServiceUpgrade" /> class.
        /// </summary>
        /// <param name="defaultPermissions">The default permissions.</param>
        /// <param name="azureTable">The azure table.</param>
        /// <param name="bus">The bus.</param>
        /// <exception cref="System.ArgumentNullException">
        /// azureTable
        /// or
        /// defaultPermissions
        /// or
        /// bus.
        /// </exception>
        public DefaultPermissionsServiceUpgrade(DefaultPermissionsOptions defaultPermissions, IAzureTableStorageService azureTable, IBus bus)
        {
            _azureTable = Check.NotNull(azureTable, nameof(azureTable));
            _defaultPermissions = Check.NotNull(defaultPermissions, nameof(defaultPermissions));
            _bus = Check.NotNull(bus, nameof(bus));
        }
        /// <summary>
        /// Upgrade service asynchronous.
        /// </summary>
        public async Task UpgradeAsync()
        {
            foreach (var defaultPermission in _defaultPermissions.Permissions)
            {
                var rowKey = GetTableStorageRowKey(defaultPermission);
                // Entries whose stored flag reads true are skipped.
                if (!await _azureTable.GetValueAsync<bool>(rowKey))
                {
                    await NotifyDefaultGroupAdded(defaultPermission);
                    // The flag is saved only after publishing. If publishing succeeds but saving
                    // fails, the next run publishes that entry again.
                    await _azureTable.SaveValueAsync(rowKey, true);
                }
            }
        }

        /// <summary>
        /// IsAllowed is not part of the key. For example, group "Admin", path "orders" and action
        /// "Read" give "PermissionAdded_Admin_orders_Read". Two entries that differ only in
        /// IsAllowed share this key, so only the first one gets published.
        /// </summary>
        private string GetTableStorageRowKey(DefaultPermissionsOptions.DefaultPermission permission) =>
            $"{PermissionAddedSettingsPrefix}_{permission.GroupCode}_{permission.ResourcePath}_{permission.Action}";

        private async Task NotifyDefaultGroupAdded(DefaultPermissionsOptions.DefaultPermission permission)
        {
            // Mapster maps the configured entry onto the message interface that is published.
            await _bus.Publish<IDefaultPermissionAddedMessage>(permission.Adapt<IDefaultPermissionAddedMessage>())
                .ConfigureAwait(false);
        }
    }
}
