namespace Ralrevio.Esw.DesktopInternal.Sdk.Enums
{
    /// <summary>
    /// Values are serialised as numbers; keep the spelling of existing members, since renaming them
    /// would break name-based serialisation.
    /// </summary>
    public enum CustomTextFieldSystemType
    {
        Undefined = 0,

        /// <summary>
        /// Paymet type cash.
        /// </summary>
        PaymetTypeCash = 1,

        /// <summary>
        /// Paymet type credit.
        /// </summary>
        PaymetTypeCredit = 2
    }
}
