using Ralrevio.Framework.Extensions;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.DependencyInjection.Extensions;
using Microsoft.Extensions.Hosting;
using System.Data.Common;

namespace Ralrevio.Framework.UniCatalog
{
	/// <summary>
	/// Builder for setting up the Universal catalogs module.
	/// </summary>
	public sealed class UniCatalogModuleBuilder
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="UniCatalogModuleBuilder"/> class.
		/// </summary>
		/// <param name="services">Services.</param>
		internal UniCatalogModuleBuilder(IServiceCollection services)
		{
			Services = services;

			// Order matters here: the defaults are registered first so that later With* calls can
			// replace them.
			Services.AddStoreInitializerHostedService();

			// An empty catalog list is registered so that IUniCatalogList always resolves. Calling
			// WithCatalogs again replaces the whole list rather than merging into it.
			WithCatalogs(_ => { });

			Services.AddMemoryCache();
			// An in-memory repository is the default store until WithStore replaces it.
			WithInMemoryStore();

			// Validators are resolved on every call: first the exact catalog key, then the default
			// key, then the built-in default.
			Services.AddSingleton<Func<CatalogKey, UniCatalogValidator>>(f => c => GetValidator(f, c));
			// This plain factory is overwritten if caching is enabled, because the catalog list
			// replaces this descriptor.
			Services.AddScoped<Func<IRepository>>(f => () => CreateRepository(f));
		}

		/// <summary>
		/// Gets the services collection.
		/// </summary>
		/// <value>
		/// The services.
		/// </value>
		public IServiceCollection Services { get; }

		/// <summary>
		/// Sets the open API tag.
		/// </summary>
		/// <param name="openApiTag">The open API tag.</param>
		/// <returns></returns>
		public UniCatalogModuleBuilder WithOpenApiTag(string openApiTag)
		{
			Services.Configure<UniCatalogOptions>(options => options.OpenApiTag = openApiTag);

			return this;
		}

		/// <summary>
		/// Sets the allow unknown catalogs.
		/// </summary>
		/// <param name="allowUnknownCatalogs">if set to <c>true</c> [allow unknown catalogs].</param>
		/// <returns></returns>
		public UniCatalogModuleBuilder AllowUnknownCatalogs(bool allowUnknownCatalogs)
		{
			Services.Configure<UniCatalogOptions>(options => options.AllowUnknownCatalogs = allowUnknownCatalogs);

			return this;
		}

		/// <summary>
		/// Sets the u in memory store.
		/// </summary>
		/// <param name="useStoreInitializer">if set to <c>true</c> [use store initializer].</param>
		/// <returns></returns>
		public UniCatalogModuleBuilder WithInMemoryStore(bool useStoreInitializer = false)
		{
			WithStore<InMemoryRepository>(useStoreInitializer: useStoreInitializer);

			return this;
		}

		/// <summary>
		/// Sets the u store.
		/// </summary>
		/// <typeparam name="TStore">The type of the store.</typeparam>
		/// <param name="lifetime">The lifetime.</param>
		/// <param name="useStoreInitializer">if set to <c>true</c> [use store initializer].</param>
		/// <returns></returns>
		public UniCatalogModuleBuilder WithStore<TStore>(ServiceLifetime lifetime = ServiceLifetime.Singleton, bool useStoreInitializer = false)
			where TStore : class, IRepository, IStoreInitializer
		{
			// Replace keeps a single IRepository registration, so the store registered last wins.
			Services.Replace(ServiceDescriptor.Describe(typeof(IRepository), typeof(TStore), lifetime));

			if (useStoreInitializer)
			{
				// The store initializer is added rather than replaced, so several initializers can
				// run.
				WithStoreInitializer<TStore>(lifetime);
			}

			return this;
		}

		/// <summary>
		/// Add catalog list configuration.
		/// </summary>
		/// <param name="configure">Method for configuring catalogs.</param>
		/// <returns>Module builder.</returns>
		public UniCatalogModuleBuilder WithCatalogs(Action<UniCatalogsListBuilder> configure)
		{
			var builder = new UniCatalogsListBuilder(Services);
			configure(builder);
			Services.Replace(ServiceDescriptor.Singleton<IUniCatalogList>(builder));

			return this;
		}

		/// <summary>
		/// Add endpoint filter for Universal catalog.
		/// </summary>
		/// <typeparam name="TFilter"></typeparam>
		/// <returns>Module builder.</returns>
		public UniCatalogModuleBuilder WithEndpointFilter<TFilter>()
			where TFilter : class, IUniCatalogEndpointFilter
		{
			Services.AddSingleton<IUniCatalogEndpointFilter, TFilter>();

			return this;
		}

		/// <summary>
		/// Configures the validator for the specified catalog.
		/// </summary>
		/// <param name="action">
		/// The delegate that configures the <see cref="IUniCatalogValidatorBuilder"/>
		/// for additional validation settings.
		/// </param>
		/// <returns>The <see cref="UniCatalogModuleBuilder"/> instance to allow for method chaining.</returns>
		public UniCatalogModuleBuilder WithValidator(Action<IUniCatalogValidatorBuilder> action)
		{
			// A module-level validator uses the default key and serves any catalog that has no
			// validator of its own.
			var validator = new UniCatalogValidator(CatalogKey.Default);

			action(validator);

			Services.AddSingleton<IUniCatalogValidator>(validator);
			return this;
		}

		/// <summary>
		/// Add service for initialize inner store.
		/// </summary>
		/// <typeparam name="TInitializer">Type of initializer.</typeparam>
		/// <param name="lifetime">Service lifetime.</param>
		/// <returns>Module builder.</returns>
		public UniCatalogModuleBuilder WithStoreInitializer<TInitializer>(ServiceLifetime lifetime = ServiceLifetime.Singleton)
			where TInitializer : IStoreInitializer
		{
			Services.Add(ServiceDescriptor.Describe(typeof(IStoreInitializer), typeof(TInitializer), lifetime));

			return this;
		}

		private static UniCatalogValidator GetValidator(IServiceProvider serviceProvider, CatalogKey catalogKey)
		{
			var validators = serviceProvider.GetServices<IUniCatalogValidator>();

			// The first match wins when several validators share a key.
			var catalogValidator = validators.FirstOrDefault(p => p.CatalogKey == catalogKey);

			if (catalogValidator is not null)
			{
				return catalogValidator.Validator;
			}

			catalogValidator = validators.FirstOrDefault(p => p.CatalogKey.IsDefault);

			if (catalogValidator is not null)
			{
				return catalogValidator.Validator;
			}

			return UniCatalogValidator.Default;

		}

		private static IRepository CreateRepository(IServiceProvider f) => f.GetRequiredService<IRepository>();
	}
}
