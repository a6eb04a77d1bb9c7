/*
 * Decides whether the running desktop app meets the minimum version published in a JSON file on a
 * static server. The constructor stores the environment, app type and current version. Each check
 * picks the test or production URL, downloads and parses the file with nothing cached, and keeps
 * the entries for this app type. It then takes the most recent entry already in effect and
 * compares versions.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using Ralrevio.Esw.DesktopInternal.Sdk.Interfaces;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.MinimumVersion;
using Newtonsoft.Json;
using System;
using System.Linq;
using System.Net.Http;
using System.Threading.Tasks;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Services
{
    public class RalrevioMinimumVersionClient : IRalrevioMinimumVersionClient
    {
        private const string TestUrl = "https://static.desktop-vendor.example/shared/desktop-apps/test/MinimumVersion.json";
        private const string ProdUrl = "https://static.desktop-vendor.example/shared/desktop-apps/prod/MinimumVersion.json";

        /// <summary>
        /// Optional handler; when null a default HttpClient is built instead.
        /// </summary>
        private readonly HttpClientHandler _httpClientHandler;
        private readonly bool _isProduction;
        private readonly DesktopApplicationType _desktopApplicationType;
        private readonly Version _desktopApplicationVersion;

        /// <summary>
        /// All four settings are fixed for the life of the instance, so a different app type or
        /// version needs a new client.
        /// </summary>
        public RalrevioMinimumVersionClient(HttpClientHandler httpClientHandler, bool isProduction, DesktopApplicationType desktopApplicationType, Version desktopApplicationVersion)
        {
            _httpClientHandler = httpClientHandler;
            _isProduction = isProduction;
            _desktopApplicationType = desktopApplicationType;
            _desktopApplicationVersion = desktopApplicationVersion;
        }

        /// <summary>
        /// new HttpClient(handler, false) leaves the handler undisposed when the client is
        /// disposed, so the caller keeps ownership and can reuse it across calls.
        /// </summary>
        public async Task<bool> IsMinimumVersionOrGreater()
        {
            using HttpClient httpClient = _httpClientHandler is null ? new HttpClient() : new HttpClient(_httpClientHandler, false);

            string url = _isProduction ? ProdUrl : TestUrl;
            // A non-success response makes GetStringAsync throw, and nothing here catches it, so
            // the exception reaches the caller.
            string data = await httpClient.GetStringAsync(url);
            MinimumVersionInfo minimumVersionInfo = JsonConvert.DeserializeObject<MinimumVersionInfo>(data);

            // Entries are matched on the enum name as text, sorted by ValidFrom, and limited to
            // those that started before local now; the last one is the rule in effect. With
            // entries starting at T1 < now < T2, the T1 entry wins.
            MinimumVersionInfo.AppVersionInfo minimumDesktopAppVersionInfo = minimumVersionInfo.MinimumVersion
                .Where(x => x.AppType == _desktopApplicationType.ToString())
                .OrderBy(x => x.ValidFrom)
                .Where(x => x.ValidFrom < DateTime.Now)
                .LastOrDefault();

            if (minimumDesktopAppVersionInfo is null)
            {
                // With no entry in effect for this app type the check returns false, the same
                // answer as being below the minimum.
                return false;
            }

            // All four components are required; System.Version throws if any of them is negative.
            Version minimumDesktopAppVersion = new(
                minimumDesktopAppVersionInfo.Major,
                minimumDesktopAppVersionInfo.Minor,
                minimumDesktopAppVersionInfo.Build,
                minimumDesktopAppVersionInfo.Revision);

            return _desktopApplicationVersion >= minimumDesktopAppVersion;
        }
    }
}
