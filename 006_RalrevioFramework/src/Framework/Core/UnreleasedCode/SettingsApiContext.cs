namespace Framework.Core.UnreleasedCode;

/// <summary>
/// Defines a base context for the Settings API, providing scope constants.
/// </summary>
internal class SettingsApiContext
{
    /// <summary>
    /// Gets the scope for the current user setting.
    /// </summary>
    protected const string CurrentScope = "current";

    /// <summary>
    /// Gets the user scope identifier.
    /// </summary>
    protected const string UserScope = "user";

    /// <summary>
    /// Gets the tenant scope identifier.
    /// </summary>
    protected const string TenantScope = "tenant";

    /// <summary>
    /// Gets the tenant user scope identifier.
    /// </summary>
    protected const string TenantUserScope = "tenant-user";

    /// <summary>
    /// Gets the id that represents the global scope.
    /// </summary>
    protected const string GlobalScope = "global";
}
