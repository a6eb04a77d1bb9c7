/*
 * Entity base class that adds an extra-properties dictionary, which starts empty.
 */
namespace Ralrevio.Framework.Modules;

public abstract class AggregateRoot<TKey> : Entity<TKey>, IHasExtraProps
{
    public ExtraPropsDictionary ExtraProps { get; set; } = [];
}
