namespace Ralrevio.Licenses.Types;

/// <summary>
/// Modules of the invoicing licence that an endpoint may require.
/// </summary>
public enum InvoicingModule
{
    /// <summary>
    /// Invoicing from everywhere (invoices and proforma invoices).
    /// </summary>
    InvoicingFromEverywhere = 0,

    /// <summary>
    /// Delivery notes.
    /// </summary>
    Deliveries = 1,

    /// <summary>
    /// Price offers.
    /// </summary>
    PriceOffers = 2,

    /// <summary>
    /// Warehouse movements.
    /// </summary>
    Logistics = 3,
}
