using Flurl;
using Ralrevio.AspNetCore.ServiceDiscovery;
using Ralrevio.Esw.Base.Config;
using Ralrevio.Esw.Base.Providers;
using Ralrevio.Utils;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Options;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.Services
{
    /// <summary>
    /// Provides info about record if can be deleted.
    /// </summary>
    public class CanRecordBeDeletedInfoService : ICanRecordBeDeletedInfoService
    {
        private readonly ConnectedServicesOptions _servicesOptions;
        private readonly IServiceDiscoveryProvider _serviceDiscovery;
        private readonly IHttpResourceProvider _resourceProvider;

        /// <summary>
        /// The <see cref="CanRecordBeDeletedInfoService"/> is created.
        /// </summary>
        /// <param name="partnerServicesOptions">Configuration holding connected service list.</param>
        /// <param name="serviceDiscovery">Provides ability to communicate with other services.</param>
        public CanRecordBeDeletedInfoService(IOptions<ConnectedServicesOptions> partnerServicesOptions, IServiceDiscoveryProvider serviceDiscovery, IHttpResourceProvider resourceProvider)
        {
            _servicesOptions = Check.NotNull(partnerServicesOptions, nameof(partnerServicesOptions)).Value;
            _serviceDiscovery = Check.NotNull(serviceDiscovery, nameof(serviceDiscovery));
            _resourceProvider = Check.NotNull(resourceProvider, nameof(resourceProvider));
        }

        /// <summary>
        /// Get info about if can be specific record deleted.
        /// </summary>
        /// <param name="recordId">Id of exact record.</param>
        /// <returns>False if any service returns true else true.</returns>
        public async Task<bool> GetCanBeDeletedInfo(long recordId)
        {
            // All services are queried in parallel, so the total wait is about as long as the
            // slowest one.
            var servicesTasks = new List<Task<bool>>();
            // Throws if Services is not configured; with an empty list no calls are made and the
            // record counts as deletable.
            foreach (var service in _servicesOptions.Services)
            {
                var url = _serviceDiscovery.GetPath(service)
                    .AppendPathSegments(_servicesOptions.EndpointName)
                    .SetQueryParam("id", recordId, NullValueHandling.Ignore);

                // Each service answers true when it still uses the record, which blocks deletion.
                servicesTasks.Add(_resourceProvider.GetResourceAsync<bool>(url));
            }

            // If any call fails, WhenAll rethrows and no answer is returned.
            await Task.WhenAll(servicesTasks).ConfigureAwait(false);

            // One true result is enough to block; for example, answers false, true, false give
            // false.
            return !servicesTasks.Any(t => t.Result);
        }
    }
}
