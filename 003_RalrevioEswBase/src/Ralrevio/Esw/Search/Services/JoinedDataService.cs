/*
 * Fetches pieces of data from other services for a list of definitions and returns each one as raw
 * JSON text. Each definition is requested through the resource provider by service name, path and
 * key. An OK response keeps its JSON text. Any other status is logged by code and returned with a
 * null value instead of throwing, so one refused request leaves the rest of the batch intact.
 */
using Ralrevio.Esw.Base.Properties;
using Ralrevio.Esw.Base.Providers;
using Ralrevio.Esw.Base.Services.JoinedDataService;
using Ralrevio.Utils;
using Microsoft.Extensions.Logging;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Text.Json;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Search.Services
{
    /// <summary>
    /// <para>
    ///     Service for retrieving JOINED DATA from other services.
    /// </para>
    /// </summary>
    public class JoinedDataService : Base.Services.JoinedDataService.IJoinedDataService
    {
        private readonly IHttpResourceProvider _resourceProvider;
        private readonly ILogger<JoinedDataService> _logger;

        /// <summary>
        /// Creates new instance of <see cref="JoinedDataService" />.
        /// </summary>
        /// <param name="resourceProvider">Resource provider for service-to-service communication.</param>
        /// <param name="logger">Logger.</param>
        public JoinedDataService(IHttpResourceProvider resourceProvider, ILogger<JoinedDataService> logger)
        {
            _resourceProvider = Check.NotNull(resourceProvider, nameof(resourceProvider));
            _logger = Check.NotNull(logger, nameof(logger));
        }

        /// <summary>
        /// Starts one request per definition and awaits them all together. Results keep the order
        /// of the definitions because Task.WhenAll preserves input order. An empty list yields an
        /// empty result, and an exception from any request surfaces here.
        /// </summary>
        public async Task<IEnumerable<IJoinedDataService.JoinedData>> GetJoinedDataAsync(IEnumerable<IJoinedDataService.JoinedDataDef> definitions)
            => await Task.WhenAll(definitions.Select(x => GetDataFromServiceAsync(x)));

        private async Task<IJoinedDataService.JoinedData> GetDataFromServiceAsync(IJoinedDataService.JoinedDataDef definition)
        {
            // Value starts as null, so any non-OK response still returns its definition, just
            // without data.
            var result = new IJoinedDataService.JoinedData() { Definitition = definition, Value = null };

            var response = await _resourceProvider.GetResourceWithStatusCodeAsync<JsonElement>(
                definition.ServiceName,
                definition.ServicePathName,
                definition.ValueKey);

            // Only 200 counts as success, so codes such as 204 go to the logging branch.
            if (response.StatusCode == HttpStatusCode.OK)
            {
                // The element is kept as its raw JSON text and is not deserialized.
                result.Value = response.Result.GetRawText();
            }
            else
            {
                ProcessUnsuccessfullResponse(response, definition);
            }

            return result;
        }

        private void ProcessUnsuccessfullResponse(HttpResourceProviderResult<JsonElement> response, IJoinedDataService.JoinedDataDef definition)
        {
            // Forbidden and NotFound are logged as warnings. Every other status is logged as an
            // error, together with the whole definition serialized to JSON.
            switch (response.StatusCode)
            {
                case HttpStatusCode.Forbidden:
                    _logger.LogWarning(Resources.Error_JoinedDataForbiden, definition.ServicePathName, definition.ServiceName, definition.ServicePathName);
                    break;
                case HttpStatusCode.NotFound:
                    _logger.LogWarning(Resources.Error_JoinedDataNotFound, definition.ServicePathName, definition.ValueKey);
                    break;
                default:
                    _logger.LogError(Resources.Error_JoinedDataUnsuccessfullRequest, response.StatusCode, JsonConvert.SerializeObject(definition));
                    break;
            }
        }
    }
}
