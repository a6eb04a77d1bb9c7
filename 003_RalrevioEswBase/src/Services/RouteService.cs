using Ralrevio.Utils;
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Routing;

namespace Ralrevio.Esw.Base.Services
{
    /// <summary>
    /// Gets info about HTTP request route.
    /// </summary>
    /// <seealso cref="IRouteService" />
    public class RouteService : IRouteService
    {
        private readonly IHttpContextAccessor _httpContextAccessor;

        /// <summary>
        /// Creates an instance of <see cref="RouteService"/>.
        /// </summary>
        /// <param name="httpContextAccessor">Http context accessor.</param>
        public RouteService(IHttpContextAccessor httpContextAccessor)
        {
            _httpContextAccessor = Check.NotNull(httpContextAccessor, nameof(httpContextAccessor));
        }

        /// <inheritdoc/>
        public object GetRouteKeyValue(string key)
        {
            // Returns null when the route has no such key.
            return _httpContextAccessor.HttpContext.GetRouteValue(key);
        }
    }
}
