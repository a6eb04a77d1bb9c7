namespace Ralrevio.Esw.Base.Providers
{
    /// <summary>
    /// Translation of a model.
    /// </summary>
    /// <typeparam name="TModel">Type of translated model.</typeparam>
    public interface ITranslation<TModel> where TModel : new()
    {
        /// <summary>
        /// Translated model.
        /// </summary>
        TModel Value { get; }
    }
}
