namespace Ralrevio.Esw.Base.Domain.Enums
{
    /// <summary>
    /// Discount type.
    /// </summary>
    public enum DiscountType
    {
        /// <summary>
        /// Percent discount.
        /// </summary>
        PercentDiscount = 0,

        /// <summary>
        /// Absolute discount.
        /// </summary>
        AbsoluteDiscount = 1
    }
}
