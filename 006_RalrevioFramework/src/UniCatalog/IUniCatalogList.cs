using Microsoft.Extensions.DependencyInjection;
using Mapster.Models;
using Microsoft.AspNetCore.Http;
using System.Diagnostics.CodeAnalysis;

namespace Ralrevio.Framework.UniCatalog
{
	/// <summary>
	/// <para>
	/// Represents the main method for configure different universal catalogs.
	/// You can use this interface to configure behavior for individual catalogs.
	/// </para>
	/// </summary>
	public interface IUniCatalogList
	{
		/// <summary>
		/// Gets all catalogs keys as string array.
		/// For now on only key names of currently defined catalogs.
		/// </summary>
		/// <returns>All added catalog keys as string collect</returns>
		IEnumerable<string> GetCatalogsKeys();

		/// <summary>
		/// Determines if the catalog with the specified <paramref name="key"/> exists.
		/// </summary>
		/// <param name="key">The key of the catalog.</param>
		/// <returns>
		/// <c>true</c> if the catalog exists; otherwise, <c>false</c>.
		/// </returns>
		bool IsCatalogDefined(CatalogKey key);

		/// <summary>
		/// Determines if the catalog with the specified <paramref name="key"/> is read-only.
		/// If the catalog does not exist, or is not configured as read-only, returns <c>false</c>.
		/// </summary>
		/// <param name="key">The key of the catalog.</param>
		/// <returns>
		/// <c>true</c> if the catalog is read-only; otherwise, <c>false</c>.
		/// </returns>
		bool IsReadOnly(CatalogKey key);

		/// <summary>
		/// Adds an initializer for the catalog.
		/// </summary>
		/// <param name="catalog">The key of the catalog.</param>
		/// <param name="initializerType">Type inherited from <see cref="IUniCatalogDataInitializer"/> interface.</param>
		/// <param name="initializerInstance">Instance inherited from <see cref="IUniCatalogDataInitializer"/> interface.</param>
		/// <exception cref="ArgumentException">An exception is thrown when both types are null.</exception>
		void AddDataInitializer(CatalogKey catalog, Type initializerType, object initializerInstance);

		/// <summary>
		/// Gets the cache options provider.
		/// </summary>
		/// <returns>Provider for the cache options.</returns>
		CacheOptionsProvider GetCacheOptionsProvider();
	}
}
