using Ralrevio.Framework.Mediator;
using Microsoft.Extensions.DependencyInjection;
using System.Linq;
using System.Reflection;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Extensions methods for registering audit extension to Mediator in <see cref="DefaultRegistrator"/>.
/// </summary>
public static class DefaultRegistratorAuditExtension
{
    /// <summary>
    /// Adds new extension to Mediator, which handles <see cref="EntityCreatingEvent{TEntity}"/> and
    /// <see cref="EntityUpdatingEvent{TEntity}"/> for all entities which implement <see cref="IAuditedEntity"/>.
    /// </summary>
    /// <param name="registrator">Registrator.</param>
    /// <param name="configure">Configurator of audit handler options.</param>
    /// <param name="assemblies">
    ///     Assemblies to be searched for classes derived from entity <see cref="IAuditedEntity"/>.<br/>
    ///     If this parameter is not specified, then the entry assembly is taken.
    /// </param>
    /// <returns>Self.</returns>
    /// <exception cref="ArgumentException">
    ///     configure doesn't have anything registered and object can't be constructed.
    /// </exception>
    public static DefaultRegistrator AddAuditExtension(
        this DefaultRegistrator registrator,
        Action<AuditHandlerOptions>? configure = null,
        params Assembly[] assemblies)
    {
        // Options are bound first from the AuditHandler configuration section. A configure action
        // registered after that overrides the bound values.
        registrator.Services
            .AddOptions<AuditHandlerOptions>()
            .BindConfiguration("AuditHandler");

        if (configure is not null)
        {
            registrator.Services.Configure(configure);
        }

        // Uses the entry assembly when none is given. GetEntryAssembly can return null in some
        // hosts, for example under unmanaged hosting, and the null-forgiving operator does not
        // guard against that.
        if (assemblies.Length == 0)
        {
            // If no any assembly is specified, the entry assembly is taken.
            assemblies = [Assembly.GetEntryAssembly()!];
        }

        // The handler is closed as AuditHandler<IAuditedEntity> and passed as the handler type.
        // The extension helper then re-closes its generic definition over each concrete audited
        // class it finds. The assembly holding this code is always searched as well, so a class in
        // both lists is found twice.
        return registrator
            .AddExtension<IAuditedEntity, AuditHandler<IAuditedEntity>>(
                ServiceLifetime.Singleton,
                [.. assemblies, Assembly.GetExecutingAssembly()]);
    }

    /// <summary>
    /// Adds new extension to Mediator, which handles <see cref="EntityCreatingEvent{TEntity}"/> and
    /// <see cref="EntityUpdatingEvent{TEntity}"/> for all entities which implement <see cref="IAuditedEntity"/>.
    /// </summary>
    /// <param name="registrator">Registrator.</param>
    /// <param name="modifiedByClaimType">
    ///     Name of the claim to be used to set the <see cref="IAuditedEntity.LastModifiedBy"/> or
    ///     <see cref="IAuditedEntity.CreatedBy"/> properties.
    /// </param>
    /// <param name="assemblies">
    ///     Assemblies to be searched for classes derived from entity <see cref="IAuditedEntity"/>.<br/>
    ///     If this parameter is not specified, then the entry assembly is taken.
    /// </param>
    /// <returns>Self.</returns>
    /// <exception cref="ArgumentException">
    ///     configure doesn't have anything registered and object can't be constructed.
    /// </exception>
    public static DefaultRegistrator AddAuditExtension(
        this DefaultRegistrator registrator,
        string modifiedByClaimType,
        params Assembly[] assemblies)
        => registrator.AddAuditExtension(options => options.ModifiedByClaimType = modifiedByClaimType, assemblies);

    /// <summary>
    /// Adds new extension to Mediator, which handles <see cref="EntityCreatingEvent{TEntity}"/> and
    /// <see cref="EntityUpdatingEvent{TEntity}"/> for all entities which implement <see cref="IAuditedEntity"/>.
    /// </summary>
    /// <param name="registrator">Registrator.</param>
    /// <param name="assemblies">
    ///     Assemblies to be searched for classes derived from entity <see cref="IAuditedEntity"/>.<br/>
    ///     If this parameter is not specified, then the entry assembly is taken.
    /// </param>
    /// <returns>Self.</returns>
    /// <exception cref="ArgumentException">
    ///     configure doesn't have anything registered and object can't be constructed.
    /// </exception>
    public static DefaultRegistrator AddAuditExtension(
        this DefaultRegistrator registrator,
        params Assembly[] assemblies)
        => registrator.AddAuditExtension((Action<AuditHandlerOptions>?)null, assemblies);
}
