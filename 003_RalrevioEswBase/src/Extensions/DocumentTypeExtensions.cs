/*
 * Maps a document type to the invoicing module that covers it, putting related types under one
 * module and rejecting every type outside the six listed cases.
 */
using Ralrevio.Esw.Base.Domain;
using Ralrevio.Licenses.Types;
using System;

namespace Ralrevio.Esw.Base.Extensions
{
    /// <summary>
    /// Extension methods for document type.
    /// </summary>
    public static class DocumentTypeExtensions
    {
        /// <summary>
        /// Get module from document type.
        /// </summary>
        /// <param name="documentType"><see cref="DocumentType"/></param>
        /// <returns><see cref="InvoicingModule" /></returns>
        public static InvoicingModule GetModuleFromDocumentType(this DocumentType documentType)
        {
            switch (documentType)
            {
                // Invoice and ProformaInvoice fall through to the same return, so both resolve to
                // InvoicingFromEverywhere.
                case DocumentType.Invoice:
                case DocumentType.ProformaInvoice:
                    return InvoicingModule.InvoicingFromEverywhere;
                case DocumentType.DeliveryNote: return InvoicingModule.Deliveries;
                case DocumentType.PriceOffer: return InvoicingModule.PriceOffers;
                case DocumentType.MovementReceivingNote:
                case DocumentType.MovementShippingNote:
                    return InvoicingModule.Logistics;
                // Any other value, including a number cast to DocumentType that has no defined
                // member, throws ArgumentException with the value in the message.
                default: throw new ArgumentException($"Unknown value for document type: {documentType}");
            }
        }
    }
}
