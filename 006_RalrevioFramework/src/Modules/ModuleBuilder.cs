/*
 * Registers one entity module in a dependency injection container and offers chained With* calls
 * to customize it. The constructor binds named ModuleOptions from the configuration section
 * "Modules:{name}", then registers the API builder director, a lazily built context and this
 * builder's ApiBuilderOptions. The With* methods add further configure callbacks for the same
 * named options, replace service, repository and API builder registrations, and register event
 * handlers and validators. Endpoint filters are written straight into the ApiBuilderOptions
 * instance that the context reads. Options callbacks run in registration order when the options
 * are resolved, so later With* calls override both earlier calls and values bound from
 * configuration.
 */
using FluentValidation;
using Ralrevio.Extensions;
using Ralrevio.Framework.Mediator;
using Ralrevio.Framework.OutputCaching;
using Ralrevio.Utils;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.DependencyInjection.Extensions;
using Microsoft.Extensions.Options;
using System.Diagnostics.CodeAnalysis;
using System.Text;
using IValidator = FluentValidation.IValidator;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Builder for a module whose entity is keyed by TKey, with separate types for the read DTO and for
/// the create and update inputs; every With* method returns this same instance.
/// </summary>
public sealed class ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>
where TEntity : class, IEntity<TKey>
where TEntityDto : class
where TCreateInputDto : class
where TUpdateInputDto : class
{
  /// <summary>
  /// Created per builder and registered as a singleton, so every consumer sees the filters that
  /// WithEndpointFilter adds to it after construction.
  /// </summary>
  private readonly ApiBuilderOptions _apiBuilderOptions = new();

  public ModuleBuilder(IServiceCollection services, string? moduleName = null, Action<ModuleOptions>? configure = null)
  {
    // A null, empty or whitespace name falls back to a default derived from TEntity, so options,
    // configuration and the context are always keyed by a non-blank name.
    if (string.IsNullOrWhiteSpace(moduleName))
    {
      moduleName = ModuleOptions.DefaultModuleName<TEntity>();
    }

    ModuleName = moduleName;
    Services = services;

    // Options are named after the module, so several modules keep separate settings; a module
    // named "Orders" reads the section "Modules:Orders".
    services.AddOptions<ModuleOptions>(moduleName)
        .BindConfiguration("Modules:" + moduleName);

    // Registered after the binding, so it overrides any Name value from configuration; the
    // optional callback below runs later and could still change it.
    services.Configure<ModuleOptions>(moduleName, options => options.Name = moduleName);

    if (configure is not null)
    {
      services.Configure<ModuleOptions>(moduleName, configure);
    }

      // AddSingleton is used rather than a Try variant, so each module adds one more
      // IApiBuilderDirector and resolving the enumerable yields one director per module.
      services.AddSingleton<IApiBuilderDirector, ApiBuilderDirector<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>>();
      // The context is built lazily on first resolution from the named options of this module and
      // this builder's ApiBuilderOptions, so filters added later by With* calls reach it.
      services.AddSingleton(a => ApiBuilderContextFactory(moduleName, _apiBuilderOptions, a));

    services.AddSingleton(_apiBuilderOptions);
  }

  /// <summary>
  /// Runs once, when the singleton context is first resolved, so the values it captures from the
  /// module's options stay fixed for the application's lifetime.
  /// </summary>
  private static ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> ApiBuilderContextFactory(string moduleName, ApiBuilderOptions apiBuilderOptions, IServiceProvider services)
  {
    // IOptionsSnapshot is scoped, so a short-lived scope is created to resolve it from the root
    // provider; the scope is disposed once the named options have been read.
    using var scope = services.CreateScope();
    var moduleOptions = scope.ServiceProvider.GetRequiredService<IOptionsSnapshot<ModuleOptions>>().Get(moduleName);

    return new ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>(moduleOptions, apiBuilderOptions);
  }

  public string ModuleName { get; }

  public IServiceCollection Services { get; }

  public ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithApiBuilder<TApiBuilder>()
    where TApiBuilder : class, IApiBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>
  {
    // Replace removes an existing registration for the interface before adding the new one, so
    // when this is called repeatedly the last API builder type wins.
    Services.Replace(ServiceDescriptor.Singleton<IApiBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>, TApiBuilder>());

    return this;
  }

  public ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithBasePath([StringSyntax("Route")] string basePath)
  {
    // The check runs inside the callback, so a blank basePath throws only when the module's
    // options are first resolved, not at this call.
    Services.Configure<ModuleOptions>(ModuleName, options => options.BasePath = Check.NotNullOrWhiteSpace(basePath, nameof(basePath)));

    return this;
  }

  public ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithOpenApiTags(params string[] tags)
  {
    // The caller's array is stored as given; with no arguments the tags become an empty array.
    Services.Configure<ModuleOptions>(ModuleName, options => options.OpenApiTags = tags);

    return this;
  }

  public ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithCachePolicy(string policyName, Action<OutputCacheOptions>? configure = null)
  {
    Services.Configure<ModuleOptions>(ModuleName, options =>
    {
      // The policy name is set before the callback runs, so the callback can still override it
      // along with the other output cache settings.
      options.OutputCache.CachePolicyName = policyName;
      configure?.Invoke(options.OutputCache);
    });

    return this;
  }

  public ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithReadOnlyService<TImplementation>(ServiceLifetime lifetime = ServiceLifetime.Scoped)
    where TImplementation : IReadOnlyService<TEntity, TEntityDto, TKey>
  {
    // Replaces any earlier read-only service with TImplementation under the chosen lifetime.
    Services.Replace(ServiceDescriptor.Describe(serviceType: typeof(IReadOnlyService<TEntity, TEntityDto, TKey>), implementationType: typeof(TImplementation), lifetime));
    // Resolving the concrete type forwards to the interface registration, so within one scope both
    // resolve to the same instance.
    Services.Add(ServiceDescriptor.Describe(typeof(TImplementation), (services) => services.GetRequiredService<IReadOnlyService<TEntity, TEntityDto, TKey>>(), lifetime));

    return this;
  }

  public ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithReadOnlyService<TReadOnlyService, TImplementation>(ServiceLifetime lifetime = ServiceLifetime.Scoped)
    where TReadOnlyService : IReadOnlyService<TEntity, TEntityDto, TKey>
    where TImplementation : TReadOnlyService
  {
    // Both the custom service interface and the implementation type forward to the single
    // interface registration, keeping one instance per lifetime scope.
    Services.Replace(ServiceDescriptor.Describe(serviceType: typeof(IReadOnlyService<TEntity, TEntityDto, TKey>), implementationType: typeof(TImplementation), lifetime));
    Services.Add(ServiceDescriptor.Describe(typeof(TReadOnlyService), (services) => services.GetRequiredService<IReadOnlyService<TEntity, TEntityDto, TKey>>(), lifetime));
    Services.Add(ServiceDescriptor.Describe(typeof(TImplementation), (services) => services.GetRequiredService<IReadOnlyService<TEntity, TEntityDto, TKey>>(), lifetime));

    return this;
  }

  public ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithWriteOnlyService<TImplementation>(ServiceLifetime lifetime = ServiceLifetime.Scoped)
    where TImplementation : IWriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey>
  {
    // Same pattern as the read-only case: the interface is replaced and the concrete type forwards
    // to it.
    Services.Replace(ServiceDescriptor.Describe(serviceType: typeof(IWriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey>), implementationType: typeof(TImplementation), lifetime));
    Services.Add(ServiceDescriptor.Describe(typeof(TImplementation), (services) => services.GetRequiredService<IWriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey>>(), lifetime));

    return this;
  }

  public ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithWriteOnlyService<TWriteOnlyService, TImplementation>(ServiceLifetime lifetime = ServiceLifetime.Scoped)
    where TWriteOnlyService : IWriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey>
    where TImplementation : TWriteOnlyService
  {
    Services.Replace(ServiceDescriptor.Describe(serviceType: typeof(IWriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey>), implementationType: typeof(TImplementation), lifetime));
    Services.Add(ServiceDescriptor.Describe(typeof(TWriteOnlyService), (services) => services.GetRequiredService<IWriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey>>(), lifetime));
    Services.Add(ServiceDescriptor.Describe(typeof(TImplementation), (services) => services.GetRequiredService<IWriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey>>(), lifetime));

    return this;
  }

  public ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithService<TImplementation>(ServiceLifetime lifetime = ServiceLifetime.Scoped)
    where TImplementation : IReadOnlyService<TEntity, TEntityDto, TKey>, IWriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey>
  {
    // The read and write interfaces are registered separately with the same implementation type,
    // so the container creates a distinct instance for each interface.
    WithReadOnlyService<TImplementation>(lifetime);
    WithWriteOnlyService<TImplementation>(lifetime);

    return this;
  }

  public ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithService<TServiceType, TImplementation>(ServiceLifetime lifetime = ServiceLifetime.Scoped)
    where TServiceType : IReadOnlyService<TEntity, TEntityDto, TKey>, IWriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey>
    where TImplementation : TServiceType
  {
    WithReadOnlyService<TServiceType, TImplementation>(lifetime);
    WithWriteOnlyService<TServiceType, TImplementation>(lifetime);

    return this;
  }

  /// <summary>
  /// Repositories default to singleton lifetime while services default to scoped; both repository
  /// interfaces are replaced with TImplementation.
  /// </summary>
  public ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithRepository<TImplementation>(ServiceLifetime lifetime = ServiceLifetime.Singleton)
    where TImplementation : IReadOnlyRepository<TEntity, TKey>, IWriteOnlyRepository<TEntity, TKey>
  {
    Services.Replace(ServiceDescriptor.Describe(serviceType: typeof(IReadOnlyRepository<TEntity, TKey>), implementationType: typeof(TImplementation), lifetime));
    Services.Replace(ServiceDescriptor.Describe(serviceType: typeof(IWriteOnlyRepository<TEntity, TKey>), implementationType: typeof(TImplementation), lifetime));
    // The concrete type forwards only to the read-only repository registration.
    Services.Add(ServiceDescriptor.Describe(typeof(TImplementation), (services) => services.GetRequiredService<IReadOnlyRepository<TEntity, TKey>>(), lifetime));

    return this;
  }

  public ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithRepository<TRepository, TImplementation>(ServiceLifetime lifetime = ServiceLifetime.Singleton)
    where TRepository : IReadOnlyRepository<TEntity, TKey>, IWriteOnlyRepository<TEntity, TKey>
    where TImplementation : TRepository
  {
    Services.Replace(ServiceDescriptor.Describe(serviceType: typeof(IReadOnlyRepository<TEntity, TKey>), implementationType: typeof(TImplementation), lifetime));
    Services.Replace(ServiceDescriptor.Describe(serviceType: typeof(IWriteOnlyRepository<TEntity, TKey>), implementationType: typeof(TImplementation), lifetime));
    Services.Add(ServiceDescriptor.Describe(typeof(TRepository), (services) => services.GetRequiredService<IReadOnlyRepository<TEntity, TKey>>(), lifetime));
    Services.Add(ServiceDescriptor.Describe(typeof(TImplementation), (services) => services.GetRequiredService<IReadOnlyRepository<TEntity, TKey>>(), lifetime));

    return this;
  }

  public ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithEndpointFilter<TFilter>()
    where TFilter : class, IEndpointFilter, new()
  {
    // Only the shared options object changes; no service registration is touched.
    _apiBuilderOptions.AddEndpointFilter<TFilter>();
    return this;
  }

  public ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithEndpointFilter<TFilter>(EndpointMethods method)
    where TFilter : class, IEndpointFilter, new()
  {
    // Same as the overload above, but the filter is tied to the given endpoint method.
    _apiBuilderOptions.AddEndpointFilter<TFilter>(method);
    return this;
  }

  public ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithEventHandler<THandler>(ServiceLifetime lifetime = ServiceLifetime.Singleton)
     where THandler : class, IDomainEventHandler
  {
    // A false result means the handler type matched none of the built-in events for this entity
    // and key, which becomes the exception built below.
    if (!Services.AddHandlerForBuiltInEvents(typeof(THandler), lifetime))
    {
      throw CreateInvalidHandlerTypeException<THandler>();
    }

    return this;
  }

  private static InvalidOperationException CreateInvalidHandlerTypeException<THandler>()
  {
    StringBuilder message = new();

    message.Append(
      $"Invalid domain event handler type '{typeof(THandler).FullName}'." +
      Environment.NewLine +
      Environment.NewLine +
      $"Handler must implement '{typeof(IDomainEventHandler<>).FullName}' for one or more built-in domain events: ");

    // Each event name is followed by ", ", and the trailing separator is trimmed afterwards; for
    // events A and B the text grows to "A, B, " and then becomes "A, B".
    BuiltInDomainEvents.All.ForEach(t => message.Append(t.FullName).Append(", "));

    message.Length -= 2;
    message.Append(". ");

    message.Append($"Handled events must be for current module's entity type '{typeof(TEntity).FullName}' " +
      $"and key type '{typeof(TKey).FullName}'.");

    return new InvalidOperationException(message.ToString());
  }

  public ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithValidator<TValidator>(ServiceLifetime lifetime = ServiceLifetime.Singleton)
    where TValidator : class, IValidator
  {
    // Set as soon as any supported IValidator<T> matches; one validator type can be registered
    // under several service types, each as its own registration.
    bool wasRegistered = false;

    if (typeof(IValidator<TEntity>).IsAssignableFrom(typeof(TValidator)))
    {
      Services.Add(ServiceDescriptor.Describe(typeof(IValidator<TEntity>), typeof(TValidator), lifetime));
      wasRegistered = true;
    }

    // The input DTOs are checked after the entity validator, and then each validation context
    // interface is checked.
    RegisterDtoValidator<TValidator, TCreateInputDto>(lifetime, ref wasRegistered);
    RegisterDtoValidator<TValidator, TUpdateInputDto>(lifetime, ref wasRegistered);
    RegisterContextValidator<TValidator, IAddItemDtoValidationContext<TEntity, TCreateInputDto, TKey>>(lifetime, ref wasRegistered);
    RegisterContextValidator<TValidator, IAddItemEntityValidationContext<TEntity, TCreateInputDto, TKey>>(lifetime, ref wasRegistered);
    RegisterContextValidator<TValidator, IUpdateItemDtoValidationContext<TEntity, TUpdateInputDto, TKey>>(lifetime, ref wasRegistered);
    RegisterContextValidator<TValidator, IUpdateItemEntityValidationContext<TEntity, TUpdateInputDto, TKey>>(lifetime, ref wasRegistered);
    RegisterContextValidator<TValidator, IPatchItemEntityValidationContext<TEntity, TKey>>(lifetime, ref wasRegistered);

    // Throws when the validator implements none of the supported IValidator<T> interfaces, so a
    // misconfigured validator fails at startup instead of being silently ignored.
    if (!wasRegistered)
    {
      throw new InvalidOperationException(
        $"Invalid validator type: '{typeof(TValidator).FullName}'. " +
        $"Validator must implement '{typeof(IValidator<>).FullName}' for one or more input type.");
    }

    return this;
  }

  private void RegisterDtoValidator<TValidator, TDto>(ServiceLifetime lifetime, ref bool wasRegistered)
    where TValidator : class, IValidator
  {
    // Skipped when the DTO type is the entity type itself, because that case is already registered
    // as IValidator<TEntity> and would otherwise be added twice.
    if (typeof(TEntity) != typeof(TDto) && typeof(IValidator<TDto>).IsAssignableFrom(typeof(TValidator)))
    {
      Services.Add(ServiceDescriptor.Describe(typeof(IValidator<TDto>), typeof(TValidator), lifetime));
      wasRegistered = true;
    }
  }

  private void RegisterContextValidator<TValidator, TContext>(ServiceLifetime lifetime, ref bool wasRegistered)
    where TValidator : class, IValidator
  {
    // Context validators have no such guard, since no context type equals the entity type.
    if (typeof(IValidator<TContext>).IsAssignableFrom(typeof(TValidator)))
    {
      Services.Add(ServiceDescriptor.Describe(typeof(IValidator<TContext>), typeof(TValidator), lifetime));
      wasRegistered = true;
    }
  }
};
