using Ralrevio.Framework.Collections;

namespace Ralrevio.Framework.Settings;

/// <summary>
/// Contains various settings configuration options. 
/// </summary>
public class SettingsOptions
{
    /// <summary>
    /// Defines the list of supported value providers. If the list is empty, no setting value will be returned.
    /// Default is an empty list.
    /// </summary>
    public TypeList<ISettingsValueProvider> ValueProviders { get; } = new();
}
