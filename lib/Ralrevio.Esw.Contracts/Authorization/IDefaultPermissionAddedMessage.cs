namespace Ralrevio.Esw.Contracts.Authorization;

/// <summary>
/// Service bus message telling that a default permission was added for a user group.
/// </summary>
public interface IDefaultPermissionAddedMessage
{
    /// <summary>
    /// User group code.
    /// </summary>
    string GroupCode { get; set; }

    /// <summary>
    /// Resource path (or mnemonic).
    /// </summary>
    string ResourcePath { get; set; }

    /// <summary>
    /// Action.
    /// </summary>
    string Action { get; set; }

    /// <summary>
    /// Whether the action is allowed.
    /// </summary>
    bool IsAllowed { get; set; }
}
