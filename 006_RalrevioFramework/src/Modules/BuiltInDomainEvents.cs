/*
 * Lists the generic definitions of the six entity lifecycle events and tests whether a type is one
 * of them, in constructed or open form.
 */
namespace Ralrevio.Framework.Modules;

internal static class BuiltInDomainEvents
{
    /// <summary>
    /// Non-generic types return false; EntityDeletedEvent&lt;Order, int&gt; reduces to
    /// EntityDeletedEvent&lt;,&gt; and matches.
    /// </summary>
    public static bool IsBuiltInDomainEvent(this Type type) => type.IsGenericType && All.Contains(type.GetGenericTypeDefinition());

    public static IReadOnlyCollection<Type> All { get; } =
    [
        typeof(EntityCreatingEvent<>),
        typeof(EntityCreatedEvent<>),
        typeof(EntityUpdatingEvent<>),
        typeof(EntityUpdatedEvent<>),
        typeof(EntityDeletingEvent<,>),
        typeof(EntityDeletedEvent<,>)
    ];
}
