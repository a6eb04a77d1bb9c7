namespace Ralrevio.Esw.DesktopInternal.Sdk.Enums
{
    /// <summary>
    /// Members after None are numbered implicitly from 1 to 7 in declaration order, so inserting a
    /// member shifts every later value.
    /// </summary>
    public enum TaxMandatoryTextType
    {
        None = 0,

        /// <summary>
        /// DR2
        /// </summary>
        ExemptFromTax,
        /// <summary>
        /// DR3
        /// </summary>
        ConstructionDomesticTaxLiabilityTransfer,
        /// <summary>
        /// DR4
        /// </summary>
        ServicesTaxLiabilityTransfer,
        /// <summary>
        /// DR5
        /// </summary>
        GoodsTaxLiabilityTransfer,
        /// <summary>
        /// DR6
        /// </summary>
        DomesticSelfTaxation,
        /// <summary>
        /// DR7
        /// </summary>
        ServicesSelfTaxation,
        /// <summary>
        /// DR8
        /// </summary>
        GoodsSelfTaxation
    }
}
