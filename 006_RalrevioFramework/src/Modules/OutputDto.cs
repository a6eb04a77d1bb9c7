/*
 * Base output DTO that exposes only a nullable identifier of type TId.
 */
namespace Ralrevio.Framework.Modules;

public abstract class OutputDto<TId>
{
    public TId? Id { get; set; }
}
