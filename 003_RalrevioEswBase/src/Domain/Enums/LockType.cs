using System;

namespace Ralrevio.Esw.Base.Domain.Enums
{
    /// <summary>
    /// Lock type.
    /// </summary>
    [Flags]
    public enum LockType
    {
        /// <summary>
        /// No lock.
        /// </summary>
        None = 0,

        /// <summary>
        /// User's edition lock.
        /// </summary>
        User = 1 << 0,

        /// <summary>
        /// Migration lock.
        /// </summary>
        Migration = 1 << 1
    }
}
