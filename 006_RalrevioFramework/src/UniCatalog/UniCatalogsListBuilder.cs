using Microsoft.Extensions.Caching.Distributed;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.DependencyInjection.Extensions;

namespace Ralrevio.Framework.UniCatalog
{
	/// <summary>
	/// List of catalog names and catalog initializers.
	/// </summary>
	public class UniCatalogsListBuilder : IUniCatalogList
	{
		/// <summary>
		/// All catalogs configuration.
		/// </summary>
		private readonly Dictionary<string, UniCatalogBuilder> _catalogs = new(StringComparer.OrdinalIgnoreCase);

		/// <summary>
		/// All catalog's initializers.
		/// </summary>
		private readonly Dictionary<string, (Type, object)> _dataInitializers = new(StringComparer.OrdinalIgnoreCase);

		/// <summary>
		/// Options for cache.
		/// </summary>
		private CacheOptionsProvider? _cacheOptionsProvider;

		/// <summary>
		/// Initializes a new instance of the <see cref="UniCatalogsListBuilder"/> class.
		/// </summary>
		/// <param name="services">Current services collection.</param>
		internal UniCatalogsListBuilder(IServiceCollection services)
		{
			// Each list instance registers another initializer factory; resolving the single
			// service returns the one registered last.
			Services = services;

			Services.AddSingleton<Func<CatalogKey, IUniCatalogDataInitializer>>(
				f => key => CreateDataInitializer(f, key));
		}

		/// <summary>
		/// Get service collection.
		/// </summary>
		public IServiceCollection Services { get; }

		/// <summary>
		/// Creates a catalog with the specified <see cref="CatalogKey"/>.
		/// </summary>
		/// <param name="catalogKey">The <see cref="CatalogKey"/> of catalog.</param>
		/// <returns>Catalog builder.</returns>
		/// <exception cref="ArgumentException">
		/// An exception is thrown when catalog with the specified catalog key already exists.
		/// </exception>
		public UniCatalogBuilder AddCatalog(CatalogKey catalogKey)
		{
			// Keys are compared ignoring case, so "Units" and "units" count as the same catalog.
			if (_catalogs.ContainsKey(catalogKey))
			{
				throw new ArgumentException(
					$"Catalog with key '{catalogKey}' has already been added.", catalogKey);
			}

			var builder = new UniCatalogBuilder(Services, catalogKey, this);
			_catalogs.Add(catalogKey, builder);

			return builder;
		}

		IEnumerable<string> IUniCatalogList.GetCatalogsKeys() => _catalogs.Keys;

		bool IUniCatalogList.IsCatalogDefined(CatalogKey key) => _catalogs.ContainsKey(key);

		bool IUniCatalogList.IsReadOnly(CatalogKey key)
			=> _catalogs.TryGetValue(key, out var builder) && builder.IsReadOnly;

		void IUniCatalogList.AddDataInitializer(CatalogKey catalog, Type initializerType, object initializerInstance)
		{
			if (initializerType is null && initializerInstance is null)
			{
				throw new ArgumentException("Type or instance of initializer must be not null.");
			}

			// Dictionary.Add throws on a second initializer for the same catalog, ignoring case.
			_dataInitializers.Add(catalog, (initializerType, initializerInstance));
		}

		private IUniCatalogDataInitializer CreateDataInitializer(IServiceProvider provider, CatalogKey catalog)
		{
			if (_dataInitializers.TryGetValue(catalog, out var initializer))
			{
				// A stored instance is used when present; otherwise the type is resolved from the
				// container, which gives null if the type was never registered.
				return
					initializer.Item2 is null
					? (IUniCatalogDataInitializer)provider.GetService(initializer.Item1)!
					: (IUniCatalogDataInitializer)initializer.Item2;
			}

			// A catalog with no initializer gets the empty initializer instead of null.
			return IUniCatalogDataInitializer.Empty;
		}

		CacheOptionsProvider IUniCatalogList.GetCacheOptionsProvider()
		{
			if (_cacheOptionsProvider is null)
			{
				// The provider is created once and shared, so later AllowCache calls only add
				// options for their catalog.
				_cacheOptionsProvider = new();

				var descriptor = ServiceDescriptor.Scoped<Func<IRepository>>(
					f => () =>
						{
							var repository = f.GetRequiredService<IRepository>();
							var cache = f.GetRequiredService<IDistributedCache>();

							// The cache wraps whatever IRepository is registered when the factory
							// runs, so WithStore may be called either before or after AllowCache.
							return new CacheRepository(repository, cache, _cacheOptionsProvider);
						}
					);

				Services.Replace(descriptor);
			}

			return _cacheOptionsProvider;
		}
	}
}
