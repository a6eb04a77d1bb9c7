/*
 * Contract for objects that carry a dictionary of additional named properties.
 */
namespace Ralrevio.Framework;

public interface IHasExtraProps
{
    ExtraPropsDictionary ExtraProps { get; set; }
}
