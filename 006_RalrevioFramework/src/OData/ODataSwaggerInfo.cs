using Microsoft.AspNetCore.OData.Formatter;

namespace Ralrevio.Framework.OData;

/// <summary>
/// Class for wraping standard API endpoint to OData compatible endpoint
/// so swagger can detect output type the right way.
/// </summary>
/// <typeparam name="TModel">Api return type.</typeparam>
public class ODataSwaggerInfo<TModel>
    where TModel : class
{
    /// <summary>
    /// Odata query result preview.
    /// </summary>
    public IEnumerable<TModel> Value { get; }
}
