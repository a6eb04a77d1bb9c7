namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// State of a register operation.
    /// </summary>
    public enum RegisterResultState
    {
        /// <summary>The user was registered.</summary>
        Registered,
        /// <summary>The registration was accepted.</summary>
        Accepted,
        /// <summary>The user already exists.</summary>
        Duplicate,
        /// <summary>The registration failed.</summary>
        Failed
    }
}
