using System.Diagnostics.CodeAnalysis;

namespace Ralrevio.Framework.Settings;

/// <summary>
/// Options for configuring Settings API.
/// </summary>
/// <remarks>
/// Route templates must contain proper placeholders. If no placeholders are used,
/// then use default values to avoid conflicts in the hierarchy. E.g.: <c>"api/settings/tenant/user/{userId}/{tenantId}/{settingName}"</c> 
/// instead of <c>"api/settings/{tenantId}/{userId}/{settingName}"</c>.
/// </remarks>
public class SettingsApiOptions
{
    /// <summary>
    /// Route value key for tenant id of type <see cref="TenantId"/>.
    /// </summary>
    public const string TenantIdKey = "{tenantId}";
    /// <summary>
    /// Route value key for user id of type <see cref="UserId"/>.
    /// </summary>
    public const string UserIdKey = "{userId}";
    /// <summary>
    /// Route value key for the name of the setting of type <see cref="string"/>.
    /// </summary>
    public const string SettingNameKey = "{settingName}";

    /// <summary> Default route prefix is <c>"api/settings"</c>. </summary>
    public const string DefaultRoutePrefix = "api/settings";
    /// <summary>
    /// Default route template for tenant user settings is <c>"tenant/{tenantId}/user/{userId}/{settingName}"</c>.
    /// </summary>
    public const string DefaultTenantUserRouteTemplate = $"tenant/{TenantIdKey}/user/{UserIdKey}/{SettingNameKey}";
    /// <summary>
    /// Default route template for user settings is <c>"user/{userId}/{settingName}"</c>.
    /// </summary>
    public const string DefaultUserRouteTemplate = $"user/{UserIdKey}/{SettingNameKey}";
    /// <summary>
    /// Default route template for tenant settings is <c>"tenant/{tenantId}/{settingName}"</c>.
    /// </summary>
    public const string DefaultTenantRouteTemplate = $"tenant/{TenantIdKey}/{SettingNameKey}";
    /// <summary>
    /// Default route template for global settings is <c>"global/{settingName}"</c>.
    /// </summary>
    public const string DefaultGlobalRouteTemplate = $"global/{SettingNameKey}";
    /// <summary>
    /// Default route template for current settings is <c>"current/{tenantId}/{settingName}"</c>. Current tenant id must be specified explicitly.
    /// </summary>
    public const string DefaultCurrentRouteTemplate = $"current/{TenantIdKey}/{SettingNameKey}";

    /// <summary> Enumerates available endpoints from Settings API. <see cref="Flags"/> enumeration type. </summary>
    [Flags]
    public enum SettingsApiEndpoint
    {
        /// <summary> No endpoints enabled.</summary>
        None = 0,
        /// <summary> Enables GET endpoint for given scope.</summary>
        Get = 0b1,
        /// <summary> Enables PUT endpoint for given scope.</summary>
        Put = 0b10,
    }

    /// <summary>
    /// Groups possible authorization policies for each endpoint. If policy is not set (<see langword="null"/>), 
    /// then its route template arguments are validated (see e.g. <see cref="UserRouteTemplate"/>).
    /// </summary>
    public class AuthorizationPolicies
    {
        /// <summary> Authorization policy for tenant user endpoint.</summary>
        public AuthorizationPolicy? TenantUser { get; set; }
        /// <summary> Authorization policy for user endpoint.</summary>
        public AuthorizationPolicy? User { get; set; }
        /// <summary> Authorization policy for tenant endpoint.</summary>
        public AuthorizationPolicy? Tenant { get; set; }
        /// <summary> Authorization policy for global endpoint.</summary>
        public AuthorizationPolicy? Global { get; set; }
        /// <summary> Default authorization policy for current endpoint is <c>null</c>. No arguments need to be authorized here.</summary>
        public AuthorizationPolicy? Current { get; set; }

        /// <summary> Default authorization policy for user endpoint. </summary>
        internal static AuthorizationPolicy UserDefault { get; } = new(
            new RouteIdMustBeCurrentUserId[] { new() },
            Array.Empty<string>());
    }

    /// <summary> Enables or disables endpoints for corresponding settings scopes.</summary>
    public class ApiEndpoints
    {
        /// <summary>
        /// Kept in a backing field so the setter can reject anything other than GET or None for the
        /// current scope.
        /// </summary>
        private SettingsApiEndpoint _current = SettingsApiEndpoint.Get;

        /// <summary> Possible endpoints for tenant user settings. By default, both GET and PUT endpoints are enabled.</summary>
        public SettingsApiEndpoint TenantUser
        {
            get;
            set;
        } = SettingsApiEndpoint.Get | SettingsApiEndpoint.Put;
        /// <summary> Possible endpoints for user settings. By default, both GET and PUT endpoints are enabled.</summary>
        public SettingsApiEndpoint User
        {
            get;
            set;
        } = SettingsApiEndpoint.Get | SettingsApiEndpoint.Put;
        /// <summary> Possible endpoints for tenant settings. By default, both GET and PUT endpoints are enabled.</summary>
        public SettingsApiEndpoint Tenant
        {
            get;
            set;
        } = SettingsApiEndpoint.Get | SettingsApiEndpoint.Put;
        /// <summary> Possible endpoints for global settings. By default, only GET endpoint is enabled.</summary>
        public SettingsApiEndpoint Global
        {
            get;
            set;
        } = SettingsApiEndpoint.Get;
        /// <summary> Possible endpoints for current settings. By default, only GET endpoint is enabled.</summary>
        public SettingsApiEndpoint Current
        {
            get => _current;
            set
            {
                // Flag combinations such as Get | Put also land here, because only the exact
                // values None and Get are accepted.
                if (value != SettingsApiEndpoint.None && value != SettingsApiEndpoint.Get)
                {
                    throw new ArgumentException("Current scope does not support this endpoint type. It must be either GET or None.", nameof(value));
                }
                _current = value;
            }
        }

        /// <summary> Configures output cache for endpoints in Settings API. </summary>
        public OutputCacheOptions OutputCache { get; } = OutputCacheOptions.Create();
    }

    /// <summary> Route prefix. Default API endpoint base is <see cref="DefaultRoutePrefix"/>.</summary>
    public string RoutePrefix { get; set; } = DefaultRoutePrefix;

    /// <summary> Route template for tenant user Settings API. Default route template is <see cref="DefaultTenantUserRouteTemplate"/>.</summary>
    /// <remarks> Must contain placeholders <see cref="TenantIdKey"/>, <see cref="UserIdKey"/>, <see cref="SettingNameKey"/>.</remarks>
    public string TenantUserRouteTemplate { get; set; } = DefaultTenantUserRouteTemplate;
    /// <summary> Route template for user Settings API. Default route template is <see cref="DefaultUserRouteTemplate"/>.</summary>
    /// <remarks> Must contain placeholders <see cref="UserIdKey"/> and <see cref="SettingNameKey"/>.</remarks>
    public string UserRouteTemplate { get; set; } = DefaultUserRouteTemplate;
    /// <summary> Route template for tenant Settings API. Default route template is <see cref="DefaultTenantRouteTemplate"/>.</summary>
    /// <remarks> Must contain placeholders <see cref="TenantIdKey"/> and <see cref="SettingNameKey"/>.</remarks>
    public string TenantRouteTemplate { get; set; } = DefaultTenantRouteTemplate;
    /// <summary> Route template for global Settings API. Default route template is <see cref="DefaultGlobalRouteTemplate"/>.</summary>
    /// <remarks> Must contain placeholders <see cref="SettingNameKey"/>.</remarks>
    public string GlobalRouteTemplate { get; set; } = DefaultGlobalRouteTemplate;
    /// <summary> 
    /// Route template for current Settings API. Default route template is <see cref="DefaultCurrentRouteTemplate"/>.
    /// </summary>
    /// <remarks> Must contain placeholders <see cref="TenantIdKey"/> and <see cref="SettingNameKey"/>.</remarks>
    public string CurrentRouteTemplate { get; set; } = DefaultCurrentRouteTemplate;

    /// <summary>
    /// Checks validity of route templates. <see cref="TenantUserRouteTemplate"/>, <see cref="UserRouteTemplate"/>,
    /// <see cref="TenantRouteTemplate"/>, <see cref="GlobalRouteTemplate"/>, <see cref="CurrentRouteTemplate"/> must contain
    /// respective placeholders (see e.g. <see cref="TenantIdKey"/>).
    /// </summary>
    internal void CheckRouteTemplates()
    {
        // Only ordinal substring checks: a placeholder in the wrong position or repeated still
        // passes, and a template that is missing one throws.
        if (!TenantUserRouteTemplate.Contains(TenantIdKey) || !TenantUserRouteTemplate.Contains(UserIdKey) || !TenantUserRouteTemplate.Contains(SettingNameKey))
        {
            // The message lists every placeholder the tenant-user template needs, whichever one
            // was missing.
            throw new InvalidOperationException($"Settings API '{nameof(TenantUserRouteTemplate)}' must contain '{UserIdKey}', '{TenantIdKey}' and '{SettingNameKey}' placeholders.");
        }
        if (!UserRouteTemplate.Contains(UserIdKey) || !UserRouteTemplate.Contains(SettingNameKey))
        {
            throw new InvalidOperationException($"Settings API '{nameof(UserRouteTemplate)}' must contain '{UserIdKey}' and '{SettingNameKey}' placeholders.");
        }
        if (!TenantRouteTemplate.Contains(TenantIdKey) || !TenantRouteTemplate.Contains(SettingNameKey))
        {
            throw new InvalidOperationException($"Settings API '{nameof(TenantRouteTemplate)}' must contain '{TenantIdKey}' and '{SettingNameKey}' placeholders.");
        }
        // The global template needs only the setting name, because global settings have no tenant
        // or user key.
        if (!GlobalRouteTemplate.Contains(SettingNameKey))
        {
            throw new InvalidOperationException($"Settings API '{nameof(GlobalRouteTemplate)}' must contain '{SettingNameKey}' placeholder.");
        }
        // The current template must carry the tenant id explicitly even though it reads settings
        // for the current context.
        if (!CurrentRouteTemplate.Contains(TenantIdKey) || !CurrentRouteTemplate.Contains(SettingNameKey))
        {
            throw new InvalidOperationException($"Settings API '{nameof(CurrentRouteTemplate)}' must contain '{TenantIdKey}' and '{SettingNameKey}' placeholders.");
        }
    }

    /// <summary>
    /// Configure authorization policies for endpoints in Settings API. If policy is not set (<see langword="null"/>),
    /// then its route template arguments are validated (see e.g. <see cref="UserRouteTemplate"/>).
    /// </summary>
    public AuthorizationPolicies Authorization { get; } = new();
    /// <summary> Configure available endpoints from Settings API. </summary>
    public ApiEndpoints Endpoints { get; } = new();

    /// <summary> Gets the list of all registered setting types. </summary>
    public IEnumerable<Type> SettingTypes => Contexts.Select(c => c.SettingType);

    /// <summary>
    /// Each setting type appears here at most once, because AddSettingType skips a type that is
    /// already registered.
    /// </summary>
    internal List<ISettingsApiContext<object>> Contexts { get; } = new();

    /// <summary>
    /// Registers <typeparamref name="T"/> setting in the API. Resulting API endpoints will use name of the type
    /// <typeparamref name="T"/> to get/save the corresponding value in the store.
    /// </summary>
    /// <typeparam name="T">Setting type for API endpoints.</typeparam>
    public SettingsApiOptions AddSettingType<T>() where T : class
    {
        // A duplicate registration is ignored rather than added twice, so calling AddSettingType
        // repeatedly is harmless.
        if (Contexts.Find(ctx => ctx.SettingType == typeof(T)) is null)
        {
            Contexts.Add(new SettingsApiContext<T>());
        }
        return this;
    }

    /// <summary>
    /// Removes <typeparamref name="T"/> setting from the API. <typeparamref name="T"/> is then no longer
    /// available for API endpoints.
    /// </summary>
    /// <typeparam name="T">Setting type for API endpoints.</typeparam>
    public SettingsApiOptions RemoveSettingType<T>() where T : class
    {
        // Removing a type that was never added does nothing.
        Contexts.RemoveAll(ctx => ctx.SettingType == typeof(T));
        return this;
    }

    /// <summary>
    /// Call this method to configure output cache for Settings API endpoints.
    /// </summary>
    /// <param name="policyName">Caching policy name.</param>
    /// <param name="configure">
    /// Optional delegate to configure <see cref="OutputCacheOptions"/>.
    /// </param>
    /// <returns><see cref="SettingsApiOptions"/> instance.</returns>
    public SettingsApiOptions WithCachePolicy(
        string policyName,
        Action<OutputCacheOptions>? configure = default)
    {
        // Sets the policy name first, so a configure delegate that also changes CachePolicyName
        // overrides the value passed here.
        Endpoints.OutputCache.CachePolicyName = policyName;
        // A null delegate leaves the rest of the cache options unchanged.
        configure?.Invoke(Endpoints.OutputCache);

        return this;
    }
}
