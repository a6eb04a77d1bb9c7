/*
 * Adds the caller's company_id and user_id claim values as custom properties to Application
 * Insights request telemetry. Other telemetry types pass through untouched.
 */
using Microsoft.ApplicationInsights.Channel;
using Microsoft.ApplicationInsights.DataContracts;
using Microsoft.ApplicationInsights.Extensibility;
using Microsoft.AspNetCore.Http;
using System.Linq;

namespace Ralrevio.Esw.Base.Services
{
    internal class UserCompanyInitializer : ITelemetryInitializer
    {
        private readonly IHttpContextAccessor _httpContextAccessor;

        public UserCompanyInitializer(IHttpContextAccessor httpContextAccessor)
        {
            _httpContextAccessor = httpContextAccessor;
        }

        public void Initialize(ITelemetry telemetry)
        {
            if (telemetry is RequestTelemetry requestTelemetry)
            {
                AddProperty(requestTelemetry, "company_id");
                AddProperty(requestTelemetry, "user_id");
            }
        }

        private void AddProperty(RequestTelemetry requestTelemetry, string claimType)
        {
            string claim = GetClaimValue(claimType);
            // Claims that are absent or empty add no property, so requests without an
            // authenticated user keep their telemetry unchanged.
            if (!string.IsNullOrEmpty(claim))
            {
                requestTelemetry.Properties.Add(claimType, claim);
            }
        }

        private string GetClaimValue(string claimType)
        {
            // Only the first identity of the user is searched, and any null along the chain yields
            // an empty string instead of an exception.
            string? value = _httpContextAccessor?.HttpContext?.User?.Identities?.FirstOrDefault()?.Claims?
                .FirstOrDefault(c => c.Type == claimType)?.Value;

            return string.IsNullOrEmpty(value) ? string.Empty : value;
        }
    }
}
