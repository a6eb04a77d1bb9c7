using Ralrevio.Framework.Extensions;
using Ralrevio.Framework.Mediator;
using Microsoft.Extensions.DependencyInjection;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Text;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Extension methods for <see cref="DefaultRegistrator"/> to register behaviors.
/// </summary>
public static class DefaultRegistratorBehaviorExtensions
{
    /// <summary>
    /// Registers a type of <see cref="IDomainEventHandler{TEvent}"/>, which handles built-in domain events for the given entities
    /// (<typeparamref name="TExtension"/>).
    /// Concrete entities are searched in one or more given assemblies.
    /// </summary>
    /// <typeparam name="TExtension">Extension entity type. For example, entity which implements IAuditedEntity interface.</typeparam>
    /// <typeparam name="THandler">The type of the domain event handler.</typeparam>
    /// <param name="registrator">Registrator.</param>
    /// <param name="lifetime">
    /// The lifetime with which to register the service in the container.
    /// Default is <see cref="ServiceLifetime.Singleton"/>.
    /// </param>
    /// <param name="assemblies">
    ///     Assemblies to be searched for classes derived from entity given in
    ///     <typeparamref name="TExtension"/> or handler type is an open generic. Then the entity must implement the <see cref="IEntity"/> interface and
    ///     must be able to pass it to the generic handler.
    /// </param>
    /// <returns>Self.</returns>
    /// <exception cref="ArgumentException">
    ///     <typeparamref name="TExtension"/> is not interface.
    ///     or
    ///     <typeparamref name="THandler"/> is not generic type with exactly one generic argument.
    ///     or
    ///     There is no built-in domain event for which the passed type would be registered (it doesn't implement.
    ///     IDomainEventHandler of any built-in domain event).
    ///     or
    ///     The passed entity (<typeparamref name="TExtension"/>) is not compatible with
    ///     the passed domain event handler (<typeparamref name="THandler"/>)).
    /// </exception>
    public static DefaultRegistrator AddExtension<TExtension, THandler>(
        this DefaultRegistrator registrator,
        ServiceLifetime lifetime = ServiceLifetime.Singleton,
        params Assembly[] assemblies)
        => AddExtension(registrator, typeof(TExtension), typeof(THandler), lifetime, assemblies);

    /// <summary>
    /// Registers a type of <see cref="IDomainEventHandler{TEvent}"/>, which handles built-in domain events for the given entities
    /// (<typeparamref name="TExtension"/>).
    /// Concrete entities are searched in one or more given assemblies.
    /// </summary>
    /// <typeparam name="TExtension">Extension entity type. For example, entity which implements IAuditedEntity interface.</typeparam>
    /// <param name="registrator">Registrator.</param>
    /// <param name="extensionHandler">
    /// Type of the domain event handler. Must be able to handle
    /// <see cref="IDomainEventHandler{TEvent}"/> of a built-in domain event
    /// for the <typeparamref name="TExtension"/> entity.
    /// Open generic delegates are supported.
    /// </param>
    /// <param name="lifetime">
    /// The lifetime with which to register the service in the container.
    /// Default is <see cref="ServiceLifetime.Singleton"/>.
    /// </param>
    /// <param name="assemblies">
    ///     Assemblies to be searched for classes derived from entity given in
    ///     <paramref name="extensionHandler"/> or handler type if open generic delegate. Then the entity must implement the
    ///     <see cref="IEntity"/> interface and must be able to pass it to the generic handler.
    /// </param>
    /// <returns>Self.</returns>
    /// <exception cref="ArgumentException">
    ///     <paramref name="extensionHandler"/> is not generic type with exactly one generic argument.
    ///     or
    ///     <typeparamref name="TExtension"/> is not interface.
    ///     or
    ///     There is no built-in domain event for which the passed type would be registered (it doesn't implement.
    ///     IDomainEventHandler of any built-in domain event).
    ///     or
    ///     The passed entity (<typeparamref name="TExtension"/>) is not compatible with
    ///     the passed domain event handler (<paramref name="extensionHandler"/>)).
    /// </exception>
    public static DefaultRegistrator AddExtension<TExtension>(
        this DefaultRegistrator registrator,
        Type extensionHandler,
        ServiceLifetime lifetime = ServiceLifetime.Singleton,
        params Assembly[] assemblies)
        => AddExtension(registrator, typeof(TExtension), extensionHandler, lifetime, assemblies);

    /// <summary>
    /// Registers a type of <see cref="IDomainEventHandler{TEvent}"/>, which handles built-in domain events for the given entities
    /// (<paramref name="extensionType"/>).
    /// Concrete entities are searched in one or more given assemblies.
    /// </summary>
    /// <param name="registrator">Registrator.</param>
    /// <param name="extensionType">
    /// Extension entity type. For example, entity which implements IAuditedEntity interface.
    /// </param>
    /// <param name="extensionHandler">
    /// Type of the domain event handler. Must be able to handle <see cref="IDomainEventHandler{TEvent}"/> of
    /// a built-in domain event for the <paramref name="extensionType"/> entity.
    /// Open generic delegates are supported.
    /// </param>
    /// <param name="lifetime">
    /// The lifetime with which to register the service in the container.
    /// Default is <see cref="ServiceLifetime.Singleton"/>.
    /// </param>
    /// <param name="assemblies">
    ///     Assemblies to be searched for classes derived from entity given in
    ///     <paramref name="extensionType"/> or handler type if open generic delegate. Then the entity must implement the
    ///     <see cref="IEntity"/> interface and must be able to pass it to the generic handler.
    ///     If no any assemblies are specified, then the entry assembly is taken.
    /// </param>
    /// <returns>Self.</returns>
    /// <exception cref="ArgumentException">
    ///     <paramref name="extensionHandler"/> is not generic type with exactly one generic argument.
    ///     or
    ///     <paramref name="extensionType"/> is not interface.
    ///     or
    ///     There is no built-in domain event for which the passed type would be registered (it doesn't implement.
    ///     IDomainEventHandler of any built-in domain event).
    ///     or
    ///     The passed entity (<paramref name="extensionType"/>) is not compatible with
    ///     the passed domain event handler (<paramref name="extensionHandler"/>)).
    /// </exception>
    public static DefaultRegistrator AddExtension(
        this DefaultRegistrator registrator,
        Type extensionType,
        Type extensionHandler,
        ServiceLifetime lifetime = ServiceLifetime.Singleton,
        params Assembly[] assemblies)
    {
        // The extension type must be an interface that itself derives from IEntity, such as
        // IAuditedEntity. A class fails this check.
        if (!CheckExtensionType(extensionType))
        {
            throw CreateInvalidExtensionTypeException(extensionType);
        }

        // The handler must be generic with exactly one type argument. That argument is either
        // still open, or closed over exactly the extension type, so it can be re-closed for each
        // entity below.
        if (!CheckHandlerType(extensionType, extensionHandler))
        {
            throw CreateInvalidHandlerTypeException(extensionHandler, extensionType);
        }

        if (assemblies.Length == 0)
        {
            // If no any assembly is specified, the entry assembly is taken.
            assemblies = [Assembly.GetEntryAssembly()!];
        }

        // Takes every concrete class that directly implements the extension interface. An empty
        // result registers nothing and does not throw.
        List<Type> entityTypes = GetEntities(assemblies, extensionType);
        foreach (Type entity in entityTypes)
        {
            // The handler's generic definition is closed over each entity. For example,
            // AuditHandler<IAuditedEntity> becomes AuditHandler<Order> for Order. This fails at
            // runtime if the entity breaks the handler's constraints.
            Type closeHandlerType = CloseHandlerType(entity, extensionHandler);
            // The result is ignored. If a closed handler handles no built-in event, it is silently
            // skipped.
            AddHandlerForBuiltInEvents(registrator.Services, closeHandlerType, lifetime);
        }

        return registrator;
    }

    /// <summary>
    /// Registers the handler under IDomainEventHandler&lt;eventType&gt; only if it implements it.
    /// This uses Add rather than Replace, so several handlers for one event can coexist, and a
    /// repeated call adds duplicates.
    /// </summary>
    private static bool TryAddHandlerForBuiltInEvent(
        Type handlerType,
        Type eventType,
        IServiceCollection services,
        ServiceLifetime lifetime)
    {
        var interfaceType = typeof(IDomainEventHandler<>)
            .MakeGenericType(eventType);

        if (interfaceType.IsAssignableFrom(handlerType))
        {
            services.Add(ServiceDescriptor.Describe(interfaceType, handlerType, lifetime));

            return true;
        }

        return false;
    }

    /// <summary>
    /// Returns true when at least one built-in event registration was added.
    /// </summary>
    internal static bool AddHandlerForBuiltInEvents(
        this IServiceCollection services,
        Type handlerType,
        ServiceLifetime lifetime = ServiceLifetime.Singleton)
    {
        bool result = false;

        foreach (Type builtInDomainEventType in GetHandledBuiltInDomainEvents(handlerType))
        {
            result |= TryAddHandlerForBuiltInEvent(handlerType, builtInDomainEventType, services, lifetime);
        }

        return result;
    }

    private static ArgumentException CreateInvalidExtensionTypeException(Type extensionType)
        => new($"Type '{extensionType.FullName}' must be interface and it must implement '{typeof(IEntity).FullName}'.", nameof(extensionType));

    private static ArgumentException CreateInvalidHandlerTypeException(Type extensionHandler, Type extensionType)
    {
        var message = new StringBuilder();
        message.AppendLine($"Invalid domain event handler type '{extensionHandler.FullName}'.");
        message.AppendLine();
        message
            .Append("Handler must implement '" + typeof(IDomainEventHandler<>).FullName + "' ")
            .Append("for one or more built-in domain events: ");
        BuiltInDomainEvents.All.ForEach(t => message.Append(t.FullName).Append(", "));
        // Trims the trailing ", " left after the last event name. This assumes
        // BuiltInDomainEvents.All has at least one entry, or the length would go negative.
        message.Length -= 2;
        message.Append(". ");
        message.Append($"Handled events must be for extension type '{extensionType.FullName}'.");

        return new ArgumentException(message.ToString(), nameof(extensionHandler));
    }

    private static bool CheckExtensionType(Type extensionType)
        => extensionType.IsInterface && extensionType.GetInterfaces().Contains(typeof(IEntity));

    private static bool CheckHandlerType(Type extensionType, Type handlerType)
    {
        if (handlerType.IsGenericType)
        {
            var genericArguments = handlerType.GetGenericArguments();
            if (genericArguments.Length == 1)
            {
                return
                    // We can't check event types for open generic delegates.
                    handlerType.IsOpenGeneric()
                    || extensionType == genericArguments[0];
            }
        }

        return false;
    }

    private static List<Type> GetHandledBuiltInDomainEvents(Type handlerType)
        => handlerType
            .GetInterfaces()
            .Where(i =>
                i.IsGenericType &&
                i.GetGenericTypeDefinition() == typeof(IDomainEventHandler<>) &&
                BuiltInDomainEvents.IsBuiltInDomainEvent(i.GetGenericArguments()[0]))
            .Select(i => i.GetGenericArguments()[0])
            .ToList();

    private static List<Type> GetEntities(Assembly[] assemblies, Type extensionType)
        => assemblies
            .SelectMany(a => a.GetTypes())
            .Where(t => t.IsClass && !t.IsAbstract && !t.IsInterface && t.GetInterfaces().Contains(extensionType))
            .ToList();

    private static Type CloseHandlerType(Type extensionType, Type handlerType)
        => handlerType.GetGenericTypeDefinition().MakeGenericType(extensionType);
}
