namespace Ralrevio.KORM;

/// <summary>
/// Base of an application's database configuration.
/// </summary>
public abstract class DatabaseConfigurationBase
{
}
