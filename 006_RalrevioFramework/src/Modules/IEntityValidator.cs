namespace Ralrevio.Framework.Modules;

/// <summary>
/// Marks a validator that runs only for the module actions its other markers name.
/// A validator without this marker runs for every action.
/// </summary>
public interface IEntityValidator
{
}

/// <summary>
/// The validator runs when an item is added.
/// </summary>
public interface IEntityAddValidator : IEntityValidator
{
}

/// <summary>
/// The validator runs when an item is updated.
/// </summary>
public interface IEntityUpdateValidator : IEntityValidator
{
}

/// <summary>
/// The validator runs when an item is patched.
/// </summary>
public interface IEntityPatchValidator : IEntityValidator
{
}
