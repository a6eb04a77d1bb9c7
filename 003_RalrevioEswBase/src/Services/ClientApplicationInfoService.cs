/*
 * Resolves the calling client application id from a route value whose key comes from the options.
 * The id is accepted only when it appears in the configured allowed list. It is computed on first
 * access to Id and cached for the instance; any failure throws UnauthorizedAccessException.
 */
using System;
using System.Linq;
using Ralrevio.Esw.Base.Config;
using Ralrevio.Esw.Base.Properties;
using Ralrevio.Utils;
using Microsoft.Extensions.Options;

namespace Ralrevio.Esw.Base.Services
{
    /// <summary>
    /// Gets client application info from <see cref="IRouteService"/>.
    /// </summary>
    /// <seealso cref="IClientApplicationInfoService" />
    public class ClientApplicationInfoService : IClientApplicationInfoService
    {
        private readonly Lazy<long> _clientAppId;
        private readonly IRouteService _routeService;
        private readonly IOptions<ClientApplicationInfoOptions> _options;

        /// <summary>
        /// Creates an instance of <see cref="ClientApplicationInfoService"/>.
        /// </summary>
        /// <param name="options">Options.</param>
        /// <param name="routeService">Route service.</param>
        /// <exception cref="ArgumentNullException">
        /// <paramref name="options"/> is <c>null</c> ||
        /// <paramref name="routeService"/> is <c>null</c>.
        /// </exception>
        public ClientApplicationInfoService(IOptions<ClientApplicationInfoOptions> options, IRouteService routeService)
        {
            _options = Check.NotNull(options, nameof(options));
            _routeService = Check.NotNull(routeService, nameof(routeService));

            _clientAppId = new Lazy<long>(GetClientAppId);
        }

        /// <inheritdoc/>
        public long Id => _clientAppId.Value;

        private long GetClientAppId()
        {
            // A missing route value becomes an empty string, which fails parsing and ends in the
            // exception with an empty id in the message.
            string? appId = _routeService.GetRouteKeyValue(_options.Value.RouteKey)?.ToString() ?? string.Empty;

            // Example: route value "7" with allowed ids 3 and 7 returns 7, while "9" or "abc"
            // throws.
            if (long.TryParse(appId, out long appIdValue)
                && _options.Value.AllowedApplicationIds.Contains(appIdValue))
            {
                return appIdValue;
            }

            throw new UnauthorizedAccessException(
                string.Format(
                    Resources.Error_UnauthorizedAccess_App,
                    appId));
        }
    }
}
