using Ralrevio.Framework.Identity;

namespace Ralrevio.Framework.Settings;

/// <summary>
/// User settings.
/// </summary>
public sealed class UserSettingsValueProvider : SettingsValueProvider
{
    /// <summary>
    /// Provider name.
    /// </summary>
    public const string ProviderName = "U";

    /// <summary>
    /// The current user is resolved per scope; an empty Id means the request is anonymous.
    /// </summary>
    private readonly ICurrentUser _currentUser;

    /// <summary>
    /// Creates instance of <see cref="UserSettingsValueProvider"/>.
    /// </summary>
    /// <param name="settingsStore">Settings store.</param>
    /// <param name="currentUser">Current user.</param>
    public UserSettingsValueProvider(ISettingsStore settingsStore, ICurrentUser currentUser) : base(settingsStore)
    {
        _currentUser = Check.NotNull(currentUser, nameof(currentUser));
    }

    /// <inheritdoc/>
    public override string Name => ProviderName;

    /// <inheritdoc/>
    public override Task<T?> GetOrDefault<T>(string settingName) where T : default
        => _currentUser.Id == UserId.Empty
            ? Task.FromResult(default(T))
            : SettingsStore.GetSetting<T>(settingName, Name, _currentUser.Id.ToString());
}
