using Ralrevio.Framework.OutputCaching;
using OneOf;
using Pluralize.NET;

namespace Ralrevio.Framework.Settings;

/// <summary>
/// Exposes <see href="https://learn.microsoft.com/en-us/aspnet/core/fundamentals/minimal-apis?view=aspnetcore-8.0">Minimal API</see>
/// endpoints for each scope of settings.
/// </summary>
internal class SettingsApi
{
}
