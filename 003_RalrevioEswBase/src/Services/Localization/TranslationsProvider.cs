/*
 * Fills a new model instance from a resource set. Each string-typed property returned by
 * GetPublicProperties is looked up by its own name and set when a non-empty value is found; every
 * other property keeps the value the model's constructor gave it.
 */
using Ralrevio.Esw.Base.Providers;
using System.Linq;
using System.Reflection;
using System.Resources;

namespace Ralrevio.Esw.Base.Services.Localization
{
    /// <inheritdoc />
    public class TranslationsProvider : ITranslationsProvider
    {
        private readonly ResourceManager _resourceManager;

        /// <summary>
        /// Creates new instance of <see cref="TranslationsProvider" />.
        /// </summary>
        public TranslationsProvider(string resourceBaseName, Assembly assembly)
        {
            _resourceManager = new ResourceManager(resourceBaseName, assembly);
        }

        /// <inheritdoc />
        public TModel GetTranslation<TModel>() where TModel : new()
        {
            var translation = new TModel();
            var stringProperties = typeof(TModel).GetPublicProperties()
                .Where(p => p.PropertyType == typeof(string));

            foreach (var property in stringProperties)
            {
                var name = property.Name;
                // GetString without a culture argument uses CurrentUICulture, falls back through
                // parent cultures to the neutral resources, and returns null when the name is
                // absent.
                var value = _resourceManager.GetString(name);

                // Empty strings are skipped as well as null ones, so an empty resource entry
                // cannot overwrite a default set in the model's constructor.
                if (!string.IsNullOrEmpty(value))
                {
                    property.SetValue(translation, value);
                }
            }

            return translation;
        }
    }
}
