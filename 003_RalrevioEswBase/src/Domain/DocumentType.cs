using Ralrevio.AspNetCore.ServiceDiscovery;

namespace Ralrevio.Esw.Base.Domain
{
    /// <summary>
    /// Document type.
    /// </summary>
    public enum DocumentType
    {
        /// <summary>
        /// Undefined document.
        /// </summary>
        [DefaultSequence(prefix: "", ordinalNumber: "", description: "", format: "RRCCCC")]
        Undefined,

        /// <summary>
        /// Price offer.
        /// </summary>
        [ServiceNameAttribute("priceoffers")]
        [DefaultSequence(prefix: "CN", ordinalNumber: "40", description: "Cenové ponuky", format: "RRCCCC")]
        PriceOffer,

        /// <summary>
        /// Invoice.
        /// </summary>
        [DefaultSequence(prefix: "OF", ordinalNumber: "20", description: "Odoslané faktúry", format: "RRCCCC")]
        [ServiceNameAttribute("invoicing")]
        Invoice,

        /// <summary>
        /// Proforma Invoice.
        /// </summary>
        [DefaultSequence(prefix: "OPF", ordinalNumber: "30", description: "Odoslané zálohové faktúry", format: "RRCCCC")]
        [ServiceNameAttribute("proformaInvoicing")]
        ProformaInvoice,

        /// <summary>
        /// Delivery note
        /// </summary>
        [DefaultSequence(prefix: "DL", ordinalNumber: "50", description: "Dodacie listy", format: "RRCCCC")]
        [ServiceNameAttribute("deliveryNotes")]
        DeliveryNote,

        /// <summary>
        /// Prijmka na sklad.
        /// </summary>
        [DefaultSequence(prefix: "P", ordinalNumber: "", description: "Príjem na sklad", format: "RRCCCCCC")]
        [ServiceNameAttribute("warehouses")]
        MovementReceivingNote,

        /// <summary>
        /// Vydajka zo skladu.
        /// </summary>
        [DefaultSequence(prefix: "V", ordinalNumber: "", description: "Výdaj na sklad", format: "RRCCCCCC")]
        [ServiceNameAttribute("warehouses")]
        MovementShippingNote
    }
}
