using Ralrevio.Esw.Base.Providers;
using Ralrevio.Utils;
using System.Collections.Generic;
using System.Globalization;

namespace Ralrevio.Esw.Base.Services.Localization
{
    /// <inheritdoc />
    public class Translation<TModel> : ITranslation<TModel>
        where TModel : new()
    {
        private readonly ITranslationsProvider _translationsProvider;
        /// <summary>
        /// The cache is per instance and not thread-safe. Concurrent first reads for one culture
        /// can race on Add.
        /// </summary>
        private readonly Dictionary<string, TModel> _translations = new Dictionary<string, TModel>();

        /// <summary>
        /// Initializes a new instance of the <see cref="Translation{TModel}" /> class.
        /// </summary>
        /// <param name="translationsProvider">Translation provider</param>
        public Translation(ITranslationsProvider translationsProvider)
        {
            _translationsProvider = Check.NotNull(translationsProvider, nameof(translationsProvider));
        }

        /// <inheritdoc />
        public TModel Value
        {
            get
            {
                // Keyed by CurrentUICulture, which is also the culture ResourceManager.GetString uses.
                // The cached model is therefore stored under the culture it was built in.
                var culture = CultureInfo.CurrentUICulture.Name;

                if (!_translations.TryGetValue(culture, out var translation))
                {
                    // Built once per culture, and later reads reuse the same model instance.
                    translation = _translationsProvider.GetTranslation<TModel>();
                    _translations.Add(culture, translation);
                }

                return translation;
            }
        }
    }
}
