/*
 * Pairs a document's Guid identifier with the access rights set for it.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using System;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

public class DocumentRights
{
    public Guid DocumentId { get; set; }

    public AccessRights Rights { get; set; }
}
