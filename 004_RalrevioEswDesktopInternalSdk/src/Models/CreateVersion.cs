using System;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Create version.
/// </summary>
public class CreateVersion
{
    /// <summary>
    /// Gets or sets the document unique identifiert.
    /// </summary>
    public Guid DocumentId { get; set; }
}
