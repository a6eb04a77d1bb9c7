using Ralrevio.Framework.Multitenant;
using Ralrevio.Utils;
using Microsoft.Extensions.Caching.Distributed;
using Microsoft.Extensions.DependencyInjection;

namespace Ralrevio.Framework.UniCatalog
{
	/// <summary>
	/// Universal catalog builder.
	/// </summary>
	public sealed class UniCatalogBuilder
	{
		private readonly IUniCatalogList _catalogList;

		internal UniCatalogBuilder(IServiceCollection services, CatalogKey catalogKey, IUniCatalogList catalogList)
		{
			Services = services;
			CatalogKey = catalogKey;
			_catalogList = catalogList;
		}

		/// <summary>
		/// Gets catalog name.
		/// </summary>
		public CatalogKey CatalogKey { get; }

		/// <summary>
		/// Get Services collection.
		/// </summary>
		public IServiceCollection Services { get; }

		/// <summary>
		/// Gets value indicating whether catalog is read-only.
		/// </summary>
		public bool IsReadOnly { get; private set; } = false;

		/// <summary>
		/// Sets catalog's initializing behavior.
		/// </summary>
		/// <typeparam name="TInitializer">Type inherited from <see cref="IUniCatalogDataInitializer"/>.</typeparam>
		/// <param name="lifetime">Initializer lifetime.</param>
		/// <returns>Builder for additional settings.</returns>
		public UniCatalogBuilder WithDataInitializer<TInitializer>(
			ServiceLifetime lifetime = ServiceLifetime.Singleton)
			where TInitializer : class, IUniCatalogDataInitializer
		{
			// Only the type is recorded here. The instance comes from the container, so the type
			// is registered there with the given lifetime.
			_catalogList.AddDataInitializer(CatalogKey, typeof(TInitializer), null);
			Services.Add(new ServiceDescriptor(typeof(TInitializer), typeof(TInitializer), lifetime));

			return this;
		}

		/// <summary>
		/// Sets data initializing behavior.
		/// </summary>
		/// <param name="dataFactory">Data factory for catalog initializing.</param>
		/// <returns>Builder for additional settings.</returns>
		public UniCatalogBuilder WithDataInitializer(Func<TenantId, CatalogKey, Microsoft.AspNetCore.Http.HttpContext, Task<IEnumerable<UniCatalogItem>>> dataFactory)
		{
			Check.NotNull(dataFactory, nameof(dataFactory));

			// The delegate is wrapped in an inline initializer instance, so nothing is registered
			// in the container.
			_catalogList.AddDataInitializer(CatalogKey, null, IUniCatalogDataInitializer.Inline(dataFactory));

			return this;
		}

		/// <summary>
		/// Sets catalog read-only.
		/// </summary>
		/// <returns>Builder for additional settings.</returns>
		public UniCatalogBuilder ReadOnly()
		{
			// The flag is read through IUniCatalogList.IsReadOnly, which looks up this builder by
			// key. It must be set before the list is used.
			IsReadOnly = true;

			return this;
		}

		/// <summary>		
		/// Enables caching for the catalog.
		/// </summary>
		/// <param name="option">
		/// An optional configuration action for <see cref="DistributedCacheEntryOptions"/>.  
		/// If not provided, the default expiration is used which is 30 minutes.
		/// </param>
		/// <returns>
		/// The <see cref="UniCatalogBuilder"/> instance to allow for method chaining.
		/// </returns>
		public UniCatalogBuilder AllowCache(Action<DistributedCacheEntryOptions>? option = default)
		{
			// A 30 minute sliding expiration is the default. The callback can change it or add an
			// absolute expiration.
			var options = new DistributedCacheEntryOptions()
			{
				SlidingExpiration = TimeSpan.FromMinutes(30)
			};

			if (option is not null)
			{
				option(options);
			}

			// The first call to GetCacheOptionsProvider also swaps the repository factory for the
			// caching one, so enabling cache on any catalog turns on caching for all of them.
			_catalogList.GetCacheOptionsProvider().AddCacheOptions(CatalogKey, options);

			return this;
		}

		/// <summary>
		/// Configures the validator for the specified catalog.
		/// </summary>
		/// <param name="action">
		/// The delegate that configures the <see cref="IUniCatalogValidatorBuilder"/>
		/// for additional validation settings.
		/// </param>
		/// <returns>The <see cref="UniCatalogBuilder"/> instance to allow for method chaining.</returns>
		public UniCatalogBuilder WithValidator(Action<IUniCatalogValidatorBuilder> action)
		{
			// The validator is tied to this catalog's key, so the validator factory prefers it
			// over the module-wide default.
			var validator = new UniCatalogValidator(CatalogKey);

			action(validator);

			// Adding a second validator for the same key registers another one, but only the first
			// one found by the factory is used.
			Services.AddSingleton<IUniCatalogValidator>(validator);

			return this;
		}
	}
}
