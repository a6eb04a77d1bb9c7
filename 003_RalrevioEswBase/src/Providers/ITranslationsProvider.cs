namespace Ralrevio.Esw.Base.Providers
{
    /// <summary>
    /// Interface defining a provider of translations.
    /// </summary>
    public interface ITranslationsProvider
    {
        /// <summary>
        /// Gets translation.
        /// </summary>
        /// <typeparam name="TModel">Type of returned <see cref="ITranslation{TModel}"/> model.</typeparam>
        TModel GetTranslation<TModel>() where TModel : new();
    }
}
